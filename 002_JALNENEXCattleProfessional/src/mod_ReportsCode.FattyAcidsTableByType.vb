' Builds one fatty-acid report table for an animal as a C1 RenderTable, with TableType picking the
' layout and data: 0 intake, 1 lipolysed, 2 duodenal, 3 absorbed, 4 fecal, 5 digested percent and
' 6 a one-page summary across all stages. Types 0 to 3 and 5 list one row per ration entry,
' followed by a total row and an optional note about mixes. Type 4 shows a single row of fecal
' amounts, and type 6 lays out fatty acids by stage in a grid. Every number is read from, or
' derived from, the animal's C.GIT model and the ration's feeds, so those values must already be
' computed when this runs. The finished table is always 19 cm wide, with 0.5 cm rows and black
' grid lines.
#Region "Imported Namespaces"
Option Explicit On
Option Compare Binary
Imports Microsoft.VisualBasic.ControlChars
Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Report
Imports C1.C1Preview
Imports MathNet.Numerics
#End Region

Partial Module mod_ReportsCode

    ''' <summary>
    ''' Returns a new table and does not add it to Doc, so the caller places it. A TableType outside
    ''' 0 to 6 gets no title; it falls into the per-feed branch, where no Select case assigns the
    ''' acid values.
    ''' </summary>
    Function FattyAcidsTable(ByRef Doc As C1PrintDocument, ByVal C As clsCattle, ByVal TableType As Integer) As RenderTable
        Dim FeedCount As Integer
        Dim Table As New RenderTable
        ' Rebuilds the ration from the animal's recipe and total dry matter fed. The per-feed loop
        ' below uses it for the entry count, the feed objects and each entry's DMFed amount.
        Dim Ration As New clsRation(C.Ration.Recipe, C.TotalDMFed)
        Dim TitleFont As New Font(My.Settings.ProgramFont, FontStyle.Underline)
        Dim HasMixes As Boolean = False
        With Table
            ' A regular 8-point version of the program font becomes the table's default, so every
            ' cell without its own style uses it.
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            If Ration IsNot Nothing Then
                If Ration.NumFeeds > 0 Then
                    ' Stops at the first composite entry. HasMixes only decides whether the "mix
                    ' contributions" note is printed under the totals.
                    For i As Integer = 0 To Ration.NumFeeds - 1 Step 1
                        If TypeOf Ration.Feeds(i) Is clsComposite Then
                            HasMixes = True
                            Exit For
                        End If
                    Next
                End If
                If HasMixes = False Then
                    FeedCount = Ration.NumFeeds + 7
                Else
                    FeedCount = Ration.NumFeeds + 9
                End If
            Else
                HasMixes = False
            End If
            ' Titles go in row 0. Fecal (4) and summary (6) have no leading label column, so their
            ' title starts at column 0. The other layouts keep column 0 for feed names and start
            ' the title at column 1.
            Select Case TableType
                Case 0
                    .Cells(0, 1).Text = RM.GetString("Fatty Acids") + " - " + RM.GetString("Intake") + " " + RM.GetString("(g/d)")
                Case 1
                    .Cells(0, 1).Text = RM.GetString("Fatty Acids") + " - " + RM.GetString("Lipolysed") + " " + RM.GetString("(g/d)")
                Case 2
                    .Cells(0, 1).Text = RM.GetString("Fatty Acids") + " - " + RM.GetString("Duodenal") + " " + RM.GetString("(g/d)")
                Case 3
                    .Cells(0, 1).Text = RM.GetString("Fatty Acids") + " - " + RM.GetString("Absorbed") + " " + RM.GetString("(g/d)")
                Case 4
                    .Cells(0, 0).Text = RM.GetString("Fatty Acids") + " - " + RM.GetString("Fecal") + " " + RM.GetString("(g/d)")
                Case 5
                    .Cells(0, 1).Text = RM.GetString("Fatty Acids") + " - " + RM.GetString("Digested") + " " + RM.GetString("(%)")
                Case 6
                    .Cells(0, 0).Text = RM.GetString("Fatty Acids") + " - " + RM.GetString("Summary") + " " + RM.GetString("(g/d)")
            End Select
            ' The title spans match each layout's column count: fecal uses columns 0 to 10 (11),
            ' summary uses 0 to 6 (7), and the per-feed tables span columns 1 to 12 (12) beside
            ' the name column.
            Select Case TableType
                Case 4
                    .Cells(0, 0).SpanCols = 11
                Case 6
                    .Cells(0, 0).SpanCols = 7
                Case Else
                    .Cells(0, 1).SpanCols = 12
            End Select
            ' The summary puts stages across columns 1 to 6 and acids down rows 3 to 13. Row 13
            ' holds each stage's total, and rows 15 to 17 hold derived intake figures.
            If TableType = 6 Then
                .Cells(1, 1).Text = RM.GetString("Intake")
                .Cells(1, 2).Text = RM.GetString("Lipolysed")
                .Cells(1, 3).Text = RM.GetString("Duodenal")
                .Cells(1, 4).Text = RM.GetString("Absorbed")
                .Cells(1, 5).Text = RM.GetString("Fecal")
                .Cells(1, 6).Text = RM.GetString("Digested")
                ' Columns 1 to 5 share one "grams/day" unit label by spanning 5 cells. Column 6
                ' gets its own label because digestibility is a ratio to duodenal flow, not an
                ' amount.
                .Cells(2, 1).Text = "(" + RM.GetString("grams/day") + ")"
                .Cells(2, 1).SpanCols = 5
                .Cells(2, 6).Text = "(" + RM.GetString("% Duodenal") + ")"
                ' Acid row order here (3 to 12) must match the value rows written below for every
                ' stage column, or values will sit beside the wrong labels.
                .Cells(3, 0).Text = RM.GetString("C12:0")
                .Cells(4, 0).Text = RM.GetString("C14:0")
                .Cells(5, 0).Text = RM.GetString("C16:0")
                .Cells(6, 0).Text = RM.GetString("C16:1")
                .Cells(7, 0).Text = RM.GetString("C18:0")
                .Cells(8, 0).Text = RM.GetString("C18:1 Trans")
                .Cells(9, 0).Text = RM.GetString("C18:1 Cis")
                .Cells(10, 0).Text = RM.GetString("C18:2")
                .Cells(11, 0).Text = RM.GetString("C18:3")
                .Cells(12, 0).Text = RM.GetString("Other")
                .Cells(13, 0).Text = RM.GetString("Ration")
                .Cells(15, 0).Text = RM.GetString("Total Unsaturate")
                .Cells(16, 0).Text = RM.GetString("Total Unsaturate") + " " + RM.GetString("(%DM)")
                .Cells(17, 0).Text = RM.GetString("Total Saturate Intake")

                ' The RUFAL label sits in the empty Lipolysed column beside the two unsaturate
                ' rows. It is centred in both directions and spans rows 15 and 16.
                .Cells(15, 2).Text = RM.GetString("(RUFAL)")
                .Cells(15, 2).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cells(15, 2).Style.TextAlignVert = AlignVertEnum.Center
                .Cells(15, 2).SpanRows = 2
                ' Row 18 is a blank full-width spacer between the figures and the two footnote
                ' lines. Rows 19 and 20 each span all 7 columns and are left-aligned so the text
                ' reads as a paragraph.
                .Cells(18, 0).SpanCols = 7
                .Cells(19, 0).Text = " * " + RM.GetString("FattyAcids_Msg_1")
                .Cells(19, 0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cells(19, 0).SpanCols = 7
                .Cells(20, 0).Text = "   " + RM.GetString("FattyAcids_Msg_2") + " " + RM.GetString("FattyAcids_Msg_3")
                .Cells(20, 0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cells(20, 0).SpanCols = 7

                'v. 6.5-=-=-=-=-=-=-=-=-=-=-=-=-=-=--=-=-
                Dim Total_Unsaturate As Single = C.GIT.Total_C16_1_Intake + C.GIT.Total_C18_1_Trans_Intake + _
                                                        C.GIT.Total_C18_1_Cis_Intake + C.GIT.Total_C18_2_Intake + _
                                                        C.GIT.Total_C18_3_Intake
                ' Saturate intake is the long-chain fatty acid total (row 13 of column 1) minus
                ' the unsaturated total above, as on the recipe screen. For example, 520 g/d
                ' LCFA with 210 g/d unsaturated leaves 310 g/d.
                Dim Total_SFA_Intake As Single = C.GIT.Total_LCFA_Intake - Total_Unsaturate
                ' Unsaturated grams over grams of dry matter fed, times 100. For example, 210 g/d
                ' with 20 kg DM fed gives 210 / 20000 * 100 = 1.05 %DM. A TotalDMFed of zero makes
                ' this Single division give infinity or NaN rather than throw.
                Dim Total_Unsaturate_percentDM As Single = (Total_Unsaturate / (C.TotalDMFed * 1000)) * 100

                ' The Intake column comes from whole-ration totals on C.GIT, not from summing
                ' feeds here. Row 13 shows the long-chain total that the saturate figure is
                ' derived from.
                .Cells(3, 1).Text = Format(C.GIT.Total_C12_0_Intake, "0.00")
                .Cells(4, 1).Text = Format(C.GIT.Total_C14_0_Intake, "0.00")
                .Cells(5, 1).Text = Format(C.GIT.Total_C16_0_Intake, "0.00")
                .Cells(6, 1).Text = Format(C.GIT.Total_C16_1_Intake, "0.00")
                .Cells(7, 1).Text = Format(C.GIT.Total_C18_0_Intake, "0.00")
                .Cells(8, 1).Text = Format(C.GIT.Total_C18_1_Trans_Intake, "0.00")
                .Cells(9, 1).Text = Format(C.GIT.Total_C18_1_Cis_Intake, "0.00")
                .Cells(10, 1).Text = Format(C.GIT.Total_C18_2_Intake, "0.00")
                .Cells(11, 1).Text = Format(C.GIT.Total_C18_3_Intake, "0.00")
                .Cells(12, 1).Text = Format(C.GIT.Total_OtherLipid_Intake, "0.00")
                .Cells(13, 1).Text = Format(C.GIT.Total_LCFA_Intake, "0.00")
                ' These three derived intake figures fill rows 15 to 17 of column 1, under the
                ' labels set above. Column 2 of rows 15 and 16 holds the spanning RUFAL label
                ' instead of a value.
                .Cells(15, 1).Text = Format(Total_Unsaturate, "0.00")
                .Cells(16, 1).Text = Format(Total_Unsaturate_percentDM, "0.00")
                .Cells(17, 1).Text = Format(Total_SFA_Intake, "0.00")

                ' The Lipolysed column reads rumen totals. Its row 13 shows the rumen free fatty
                ' acid total rather than a sum of the ten rows above.
                .Cells(3, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C12_0, "0.00")
                .Cells(4, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C14_0, "0.00")
                .Cells(5, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C16_0, "0.00")
                .Cells(6, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C16_1, "0.00")
                .Cells(7, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C18_0, "0.00")
                .Cells(8, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C18_1_Trans, "0.00")
                .Cells(9, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C18_1_Cis, "0.00")
                .Cells(10, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C18_2, "0.00")
                .Cells(11, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C18_3, "0.00")
                .Cells(12, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_Other, "0.00")
                .Cells(13, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_RumenFFA, "0.00")
                ' The Duodenal and Absorbed columns read lower-tract totals. Their row 13 values
                ' are the lower tract's own fatty acid totals, which the Digested column below
                ' divides.
                .Cells(3, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C12_0, "0.00")
                .Cells(4, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C14_0, "0.00")
                .Cells(5, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C16_0, "0.00")
                .Cells(6, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C16_1, "0.00")
                .Cells(7, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C18_0, "0.00")
                .Cells(8, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C18_1_Trans, "0.00")
                .Cells(9, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C18_1_Cis, "0.00")
                .Cells(10, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C18_2, "0.00")
                .Cells(11, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C18_3, "0.00")
                .Cells(12, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_Other, "0.00")
                .Cells(13, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_FA, "0.00")
                .Cells(3, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C12_0, "0.00")
                .Cells(4, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C14_0, "0.00")
                .Cells(5, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C16_0, "0.00")
                .Cells(6, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C16_1, "0.00")
                .Cells(7, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C18_0, "0.00")
                .Cells(8, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C18_1_Trans, "0.00")
                .Cells(9, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C18_1_Cis, "0.00")
                .Cells(10, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C18_2, "0.00")
                .Cells(11, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C18_3, "0.00")
                .Cells(12, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_Other, "0.00")
                .Cells(13, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_FA, "0.00")

                'Fecal is tricky... the app doesn't have easy fecal values for these
                Dim Total_FeedAbs As Single = 0
                Total_FeedAbs = C.GIT.Fecal.FeedAbsEE - C.GIT.Fecal.Glycerol_Abs - C.GIT.Fecal.Pigment_Abs
                .Cells(13, 5).Text = Format(Total_FeedAbs, "0.00")

                ' The fecal column lists each acid's fecal amount from the fecal model in the same
                ' row order as the other stages.
                .Cells(3, 5).Text = Format(C.GIT.Fecal.Fecal_C12_0, "0.00")
                .Cells(4, 5).Text = Format(C.GIT.Fecal.Fecal_C14_0, "0.00")
                .Cells(5, 5).Text = Format(C.GIT.Fecal.Fecal_C16_0, "0.00")
                .Cells(6, 5).Text = Format(C.GIT.Fecal.Fecal_C16_1, "0.00")
                .Cells(7, 5).Text = Format(C.GIT.Fecal.Fecal_C18_0, "0.00")
                .Cells(8, 5).Text = Format(C.GIT.Fecal.Fecal_C18_1_Trans, "0.00")
                .Cells(9, 5).Text = Format(C.GIT.Fecal.Fecal_C18_1_Cis, "0.00")
                .Cells(10, 5).Text = Format(C.GIT.Fecal.Fecal_C18_2, "0.00")
                .Cells(11, 5).Text = Format(C.GIT.Fecal.Fecal_C18_3, "0.00")
                .Cells(12, 5).Text = Format(C.GIT.Fecal.Fecal_Other, "0.00")
                Dim Fecal_Total As Single = 0
                ' The fecal total row is the plain sum of the ten fecal acid amounts. For example,
                ' ten values summing to 38.4 g/d show 38.40.
                Fecal_Total = C.GIT.Fecal.Fecal_C12_0 + C.GIT.Fecal.Fecal_C14_0 + C.GIT.Fecal.Fecal_C16_0 + _
                                C.GIT.Fecal.Fecal_C16_1 + C.GIT.Fecal.Fecal_C18_0 + C.GIT.Fecal.Fecal_C18_1_Trans + _
                                C.GIT.Fecal.Fecal_C18_1_Cis + C.GIT.Fecal.Fecal_C18_2 + C.GIT.Fecal.Fecal_C18_3 + C.GIT.Fecal.Fecal_Other
                .Cells(13, 5).Text = Format(Fecal_Total, "0.00")

                ' Digestibility per acid is absorbed over duodenal flow, kept as a fraction. For
                ' example, 45 g absorbed of 50 g duodenal gives 0.9. A zero duodenal amount makes
                ' the Single division give NaN or infinity instead of an error.
                Dim C12_0_DigFatty As Single = C.GIT.LowerTract.Total_Absorbed_C12_0 / C.GIT.LowerTract.Total_Duodenal_C12_0
                Dim C14_0_DigFatty As Single = C.GIT.LowerTract.Total_Absorbed_C14_0 / C.GIT.LowerTract.Total_Duodenal_C14_0
                Dim C16_0_DigFatty As Single = C.GIT.LowerTract.Total_Absorbed_C16_0 / C.GIT.LowerTract.Total_Duodenal_C16_0
                Dim C16_1_DigFatty As Single = C.GIT.LowerTract.Total_Absorbed_C16_1 / C.GIT.LowerTract.Total_Duodenal_C16_1
                Dim C18_0_DigFatty As Single = C.GIT.LowerTract.Total_Absorbed_C18_0 / C.GIT.LowerTract.Total_Duodenal_C18_0
                Dim C18_1_Trans_DigFatty As Single = C.GIT.LowerTract.Total_Absorbed_C18_1_Trans / C.GIT.LowerTract.Total_Duodenal_C18_1_Trans
                Dim C18_1_Cis_DigFatty As Single = C.GIT.LowerTract.Total_Absorbed_C18_1_Cis / C.GIT.LowerTract.Total_Duodenal_C18_1_Cis
                Dim C18_2_DigFatty As Single = C.GIT.LowerTract.Total_Absorbed_C18_2 / C.GIT.LowerTract.Total_Duodenal_C18_2
                Dim C18_3_DigFatty As Single = C.GIT.LowerTract.Total_Absorbed_C18_3 / C.GIT.LowerTract.Total_Duodenal_C18_3
                Dim OtherLipid_DigFatty As Single = C.GIT.LowerTract.Total_Absorbed_Other / C.GIT.LowerTract.Total_Duodenal_Other
                Dim Overall_DigFatty As Single = C.GIT.LowerTract.Total_Absorbed_FA / C.GIT.LowerTract.Total_Duodenal_FA
                ' The "0%" format multiplies the fraction by 100 and rounds to a whole percent, so
                ' 0.9 prints as "90%". The per-feed digested table instead multiplies by 100
                ' itself and prints "0.0".
                .Cells(3, 6).Text = Format(C12_0_DigFatty, "0%")
                .Cells(4, 6).Text = Format(C14_0_DigFatty, "0%")
                .Cells(5, 6).Text = Format(C16_0_DigFatty, "0%")
                .Cells(6, 6).Text = Format(C16_1_DigFatty, "0%")
                .Cells(7, 6).Text = Format(C18_0_DigFatty, "0%")
                .Cells(8, 6).Text = Format(C18_1_Trans_DigFatty, "0%")
                .Cells(9, 6).Text = Format(C18_1_Cis_DigFatty, "0%")
                .Cells(10, 6).Text = Format(C18_2_DigFatty, "0%")
                .Cells(11, 6).Text = Format(C18_3_DigFatty, "0%")
                .Cells(12, 6).Text = Format(OtherLipid_DigFatty, "0%")
                .Cells(13, 6).Text = Format(Overall_DigFatty, "0%")

                ' Column widths add up to the 19 cm table width set at the end: 4.0 + 6 x 2.5 = 19
                ' cm. Every column is centred.
                For i As Integer = 0 To 6 Step 1
                    If i = 0 Then
                        .Cols(i).Width = New Unit(4.0, UnitTypeEnum.Cm)
                    Else
                        .Cols(i).Width = New Unit(2.5, UnitTypeEnum.Cm)
                    End If
                    .Cols(i).Style.TextAlignHorz = AlignHorzEnum.Center
                Next
            Else
                'ROWS START HERE

                If TableType <> 4 Then
                    ' Header row 1 for the per-feed layouts: column 0 stays empty above feed
                    ' names, column 1 holds the Fat-ID, columns 2 to 11 the ten acid groups, and
                    ' column 12 the total. Data rows below use the same column positions.
                    .Cells(1, 1).Text = RM.GetString("v. 6.5 Fat-ID")
                    .Cells(1, 2).Text = RM.GetString("C:12:0")
                    .Cells(1, 3).Text = RM.GetString("C:14:0")
                    .Cells(1, 4).Text = RM.GetString("C:16:0")
                    .Cells(1, 5).Text = RM.GetString("C:16:1")
                    .Cells(1, 6).Text = RM.GetString("C:18:0")
                    .Cells(1, 7).Text = RM.GetString("C:18:1T")
                    .Cells(1, 8).Text = RM.GetString("C:18:1C")
                    .Cells(1, 9).Text = RM.GetString("C:18:2")
                    .Cells(1, 10).Text = RM.GetString("C:18:3")
                    .Cells(1, 11).Text = RM.GetString("Other")
                    .Cells(1, 12).Text = RM.GetString("Total")
                Else
                    ' The fecal layout has no feed name or Fat-ID columns, so the same ten acid
                    ' headers and the total shift two columns left into 0 to 10.
                    .Cells(1, 0).Text = RM.GetString("C:12:0")
                    .Cells(1, 1).Text = RM.GetString("C:14:0")
                    .Cells(1, 2).Text = RM.GetString("C:16:0")
                    .Cells(1, 3).Text = RM.GetString("C:16:1")
                    .Cells(1, 4).Text = RM.GetString("C:18:0")
                    .Cells(1, 5).Text = RM.GetString("C:18:1T")
                    .Cells(1, 6).Text = RM.GetString("C:18:1C")
                    .Cells(1, 7).Text = RM.GetString("C:18:2")
                    .Cells(1, 8).Text = RM.GetString("C:18:3")
                    .Cells(1, 9).Text = RM.GetString("Other")
                    .Cells(1, 10).Text = RM.GetString("Total")
                End If

                If TableType = 4 Then
                    ' Fecal values go in a single data row at row 2, directly under the header.
                    ' The footnote goes in row 3.
                    Dim x As Integer = 2
                    Dim Fecal_Total As Single = 0
                    Fecal_Total = C.GIT.Fecal.Fecal_C12_0 + C.GIT.Fecal.Fecal_C14_0 + C.GIT.Fecal.Fecal_C16_0 + _
                                    C.GIT.Fecal.Fecal_C16_1 + C.GIT.Fecal.Fecal_C18_0 + C.GIT.Fecal.Fecal_C18_1_Trans + _
                                    C.GIT.Fecal.Fecal_C18_1_Cis + C.GIT.Fecal.Fecal_C18_2 + C.GIT.Fecal.Fecal_C18_3 + C.GIT.Fecal.Fecal_Other
                    .Cells(x, 0).Text = Format(C.GIT.Fecal.Fecal_C12_0, "0.00")
                    .Cells(x, 1).Text = Format(C.GIT.Fecal.Fecal_C14_0, "0.00")
                    .Cells(x, 2).Text = Format(C.GIT.Fecal.Fecal_C16_0, "0.00")
                    .Cells(x, 3).Text = Format(C.GIT.Fecal.Fecal_C16_1, "0.00")
                    .Cells(x, 4).Text = Format(C.GIT.Fecal.Fecal_C18_0, "0.00")
                    .Cells(x, 5).Text = Format(C.GIT.Fecal.Fecal_C18_1_Trans, "0.00")
                    .Cells(x, 6).Text = Format(C.GIT.Fecal.Fecal_C18_1_Cis, "0.00")
                    .Cells(x, 7).Text = Format(C.GIT.Fecal.Fecal_C18_2, "0.00")
                    .Cells(x, 8).Text = Format(C.GIT.Fecal.Fecal_C18_3, "0.00")
                    .Cells(x, 9).Text = Format(C.GIT.Fecal.Fecal_Other, "0.00")
                    .Cells(x, 10).Text = Format(Fecal_Total, "0.00")
                    ' The footnote spans all 11 fecal columns so its text is not cut into one
                    ' narrow cell.
                    .Cells(x + 1, 0).Text = "* " + RM.GetString("FattyAcids_FecalValues_Msg")
                    .Cells(x + 1, 0).SpanCols = 11
                Else
                    ' These working variables are declared once, outside the loop. Every path that
                    ' reaches the cell writes assigns all acid values for TableType 0, 1, 2, 3 or
                    ' 5, so each row shows only its own entry's figures.
                    Dim Feed As clsFeed
                    Dim Composite As clsComposite
                    Dim FeedKey As String
                    Dim FeedName As String
                    Dim FatID As Single
                    Dim C12_0 As Single
                    Dim C14_0 As Single
                    Dim C16_0 As Single
                    Dim C16_1 As Single
                    Dim C18_0 As Single
                    Dim C18_1_Trans As Single
                    Dim C18_1_Cis As Single
                    Dim C18_2 As Single
                    Dim C18_3 As Single
                    Dim otherLipid As Single
                    Dim Total As Single
                    Dim FeedAmount As Single
                    Dim row As Integer

                    If Ration IsNot Nothing Then
                        For i As Integer = 0 To Ration.NumFeeds - 1 Step 1
                            ' DMFed(i) is this entry's dry matter fed. Only the intake case uses
                            ' it; the other cases read values already computed per feed in the GIT
                            ' model.
                            FeedAmount = Ration.DMFed(i)
                            If TypeOf Ration.Feeds(i) Is clsFeed Then
                                Feed = Ration.Feeds(i)
                                FeedKey = Feed.ID
                                FeedName = Feed.Name
                                ' The Fat-ID column shows this value with one decimal when it is
                                ' zero or more.
                                FatID = Feed.Fat_ID

                                Select Case TableType
                                    Case 0 'intake
                                        ' Intake per acid is acid share of fat (%) times fat share
                                        ' of DM (%) times DM fed, scaled by 1000 to grams. For
                                        ' example, 25 % C16:0, 4 % TFA and 10 of DM give 0.25 *
                                        ' 0.04 * 10000 = 100 g/d.
                                        C12_0 = (Feed.C12_0 / 100) * (Feed.TFA_DM / 100) * (FeedAmount * 1000)
                                        C14_0 = (Feed.C14_0 / 100) * (Feed.TFA_DM / 100) * (FeedAmount * 1000)
                                        C16_0 = (Feed.C16_0 / 100) * (Feed.TFA_DM / 100) * (FeedAmount * 1000)
                                        C16_1 = (Feed.C16_1 / 100) * (Feed.TFA_DM / 100) * (FeedAmount * 1000)
                                        C18_0 = (Feed.C18_0 / 100) * (Feed.TFA_DM / 100) * (FeedAmount * 1000)
                                        C18_1_Trans = (Feed.C18_1_Trans / 100) * (Feed.TFA_DM / 100) * (FeedAmount * 1000)
                                        C18_1_Cis = (Feed.C18_1_Cis / 100) * (Feed.TFA_DM / 100) * (FeedAmount * 1000)
                                        C18_2 = (Feed.C18_2 / 100) * (Feed.TFA_DM / 100) * (FeedAmount * 1000)
                                        C18_3 = (Feed.C18_3 / 100) * (Feed.TFA_DM / 100) * (FeedAmount * 1000)
                                        otherLipid = (Feed.OtherLipid / 100) * (Feed.TFA_DM / 100) * (FeedAmount * 1000)
                                        ' The intake row total is the sum of the ten values just
                                        ' computed, so it always equals that row's displayed parts
                                        ' apart from rounding.
                                        Total = (C12_0 + C14_0 + C16_0 + C16_1 + C18_0 + C18_1_Trans + C18_1_Cis + C18_2 + C18_3 + otherLipid)
                                    Case 1 'lipolysed
                                        ' The per-feed stage figures are looked up by the feed's
                                        ' ID in the rumen and lower-tract models. If the key is
                                        ' absent, the outcome depends on those lookups.
                                        C12_0 = C.GIT.Rumen.Lipolysis_C12_0(FeedKey)
                                        C14_0 = C.GIT.Rumen.Lipolysis_C14_0(FeedKey)
                                        C16_0 = C.GIT.Rumen.Lipolysis_C16_0(FeedKey)
                                        C16_1 = C.GIT.Rumen.Lipolysis_C16_1(FeedKey)
                                        C18_0 = C.GIT.Rumen.Lipolysis_C18_0(FeedKey)
                                        C18_1_Trans = C.GIT.Rumen.Lipolysis_C18_1_Trans(FeedKey)
                                        C18_1_Cis = C.GIT.Rumen.Lipolysis_C18_1_Cis(FeedKey)
                                        C18_2 = C.GIT.Rumen.Lipolysis_C18_2(FeedKey)
                                        C18_3 = C.GIT.Rumen.Lipolysis_C18_3(FeedKey)
                                        otherLipid = C.GIT.Rumen.Lipolysis_Other(FeedKey)
                                        ' The lipolysed row total is the model's per-feed rumen
                                        ' free fatty acid value, not the sum of the ten columns,
                                        ' so the two can differ.
                                        Total = C.GIT.Rumen.Lipolysis_RumenFFA(FeedKey)
                                    Case 2 'duodenal
                                        C12_0 = C.GIT.LowerTract.Duodenal_C12_0(FeedKey)
                                        C14_0 = C.GIT.LowerTract.Duodenal_C14_0(FeedKey)
                                        C16_0 = C.GIT.LowerTract.Duodenal_C16_0(FeedKey)
                                        C16_1 = C.GIT.LowerTract.Duodenal_C16_1(FeedKey)
                                        C18_0 = C.GIT.LowerTract.Duodenal_C18_0(FeedKey)
                                        C18_1_Trans = C.GIT.LowerTract.Duodenal_C18_1_Trans(FeedKey)
                                        C18_1_Cis = C.GIT.LowerTract.Duodenal_C18_1_Cis(FeedKey)
                                        C18_2 = C.GIT.LowerTract.Duodenal_C18_2(FeedKey)
                                        C18_3 = C.GIT.LowerTract.Duodenal_C18_3(FeedKey)
                                        otherLipid = C.GIT.LowerTract.Duodenal_Other(FeedKey)
                                        Total = C.GIT.LowerTract.Duodenal_FA(FeedKey)
                                    Case 3 'absorbed
                                        C12_0 = C.GIT.LowerTract.Absorbed_C12_0(FeedKey)
                                        C14_0 = C.GIT.LowerTract.Absorbed_C14_0(FeedKey)
                                        C16_0 = C.GIT.LowerTract.Absorbed_C16_0(FeedKey)
                                        C16_1 = C.GIT.LowerTract.Absorbed_C16_1(FeedKey)
                                        C18_0 = C.GIT.LowerTract.Absorbed_C18_0(FeedKey)
                                        C18_1_Trans = C.GIT.LowerTract.Absorbed_C18_1_Trans(FeedKey)
                                        C18_1_Cis = C.GIT.LowerTract.Absorbed_C18_1_Cis(FeedKey)
                                        C18_2 = C.GIT.LowerTract.Absorbed_C18_2(FeedKey)
                                        C18_3 = C.GIT.LowerTract.Absorbed_C18_3(FeedKey)
                                        otherLipid = C.GIT.LowerTract.Absorbed_Other(FeedKey)
                                        Total = C.GIT.LowerTract.Absorbed_FA(FeedKey)
                                    Case 5 'digested
                                        ' Per-feed digestibility is absorbed over duodenal flow
                                        ' times 100. For example, 18 g absorbed from 24 g gives
                                        ' 75.0. A feed with zero duodenal flow for an acid yields
                                        ' NaN or infinity in that cell.
                                        C12_0 = (C.GIT.LowerTract.Absorbed_C12_0(FeedKey) / C.GIT.LowerTract.Duodenal_C12_0(FeedKey)) * 100
                                        C14_0 = (C.GIT.LowerTract.Absorbed_C14_0(FeedKey) / C.GIT.LowerTract.Duodenal_C14_0(FeedKey)) * 100
                                        C16_0 = (C.GIT.LowerTract.Absorbed_C16_0(FeedKey) / C.GIT.LowerTract.Duodenal_C16_0(FeedKey)) * 100
                                        C16_1 = (C.GIT.LowerTract.Absorbed_C16_1(FeedKey) / C.GIT.LowerTract.Duodenal_C16_1(FeedKey)) * 100
                                        C18_0 = (C.GIT.LowerTract.Absorbed_C18_0(FeedKey) / C.GIT.LowerTract.Duodenal_C18_0(FeedKey)) * 100
                                        C18_1_Trans = (C.GIT.LowerTract.Absorbed_C18_1_Trans(FeedKey) / C.GIT.LowerTract.Duodenal_C18_1_Trans(FeedKey)) * 100
                                        C18_1_Cis = (C.GIT.LowerTract.Absorbed_C18_1_Cis(FeedKey) / C.GIT.LowerTract.Duodenal_C18_1_Cis(FeedKey)) * 100
                                        C18_2 = (C.GIT.LowerTract.Absorbed_C18_2(FeedKey) / C.GIT.LowerTract.Duodenal_C18_2(FeedKey)) * 100
                                        C18_3 = (C.GIT.LowerTract.Absorbed_C18_3(FeedKey) / C.GIT.LowerTract.Duodenal_C18_3(FeedKey)) * 100
                                        otherLipid = (C.GIT.LowerTract.Absorbed_Other(FeedKey) / C.GIT.LowerTract.Duodenal_Other(FeedKey)) * 100
                                        Total = (C.GIT.LowerTract.Absorbed_FA(FeedKey) / C.GIT.LowerTract.Duodenal_FA(FeedKey)) * 100
                                End Select
                            ElseIf TypeOf Ration.Feeds(i) Is clsComposite Then
                                ' Composite entries are handled like single feeds, using the
                                ' composite's own acid profile and fat content. The GIT lookups
                                ' key on the composite's ID.
                                Composite = Ration.Feeds(i)
                                FeedKey = Composite.ID
                                FeedName = Composite.Name
                                ' A negative Fat-ID sends the cell at column 1 to the "n/a_" text,
                                ' which is how composites show no Fat-ID.
                                FatID = -999

                                Select Case TableType
                                    Case 0
                                        ' Same intake formula as for single feeds, applied to the
                                        ' composite's blended profile. For example, a mix with 30
                                        ' % C18:1 Cis, 5 % TFA and 4 of DM gives 0.3 * 0.05 * 4000
                                        ' = 60 g/d.
                                        C12_0 = (Composite.C12_0 / 100) * (Composite.TFA_DM / 100) * (FeedAmount * 1000)
                                        C14_0 = (Composite.C14_0 / 100) * (Composite.TFA_DM / 100) * (FeedAmount * 1000)
                                        C16_0 = (Composite.C16_0 / 100) * (Composite.TFA_DM / 100) * (FeedAmount * 1000)
                                        C16_1 = (Composite.C16_1 / 100) * (Composite.TFA_DM / 100) * (FeedAmount * 1000)
                                        C18_0 = (Composite.C18_0 / 100) * (Composite.TFA_DM / 100) * (FeedAmount * 1000)
                                        C18_1_Trans = (Composite.C18_1_Trans / 100) * (Composite.TFA_DM / 100) * (FeedAmount * 1000)
                                        C18_1_Cis = (Composite.C18_1_Cis / 100) * (Composite.TFA_DM / 100) * (FeedAmount * 1000)
                                        C18_2 = (Composite.C18_2 / 100) * (Composite.TFA_DM / 100) * (FeedAmount * 1000)
                                        C18_3 = (Composite.C18_3 / 100) * (Composite.TFA_DM / 100) * (FeedAmount * 1000)
                                        otherLipid = (Composite.OtherLipid / 100) * (Composite.TFA_DM / 100) * (FeedAmount * 1000)
                                        Total = (C12_0 + C14_0 + C16_0 + C16_1 + C18_0 + C18_1_Trans + C18_1_Cis + C18_2 + C18_3 + otherLipid)
                                    Case 1
                                        C12_0 = C.GIT.Rumen.Lipolysis_C12_0(FeedKey)
                                        C14_0 = C.GIT.Rumen.Lipolysis_C14_0(FeedKey)
                                        C16_0 = C.GIT.Rumen.Lipolysis_C16_0(FeedKey)
                                        C16_1 = C.GIT.Rumen.Lipolysis_C16_1(FeedKey)
                                        C18_0 = C.GIT.Rumen.Lipolysis_C18_0(FeedKey)
                                        C18_1_Trans = C.GIT.Rumen.Lipolysis_C18_1_Trans(FeedKey)
                                        C18_1_Cis = C.GIT.Rumen.Lipolysis_C18_1_Cis(FeedKey)
                                        C18_2 = C.GIT.Rumen.Lipolysis_C18_2(FeedKey)
                                        C18_3 = C.GIT.Rumen.Lipolysis_C18_3(FeedKey)
                                        otherLipid = C.GIT.Rumen.Lipolysis_Other(FeedKey)
                                        Total = C.GIT.Rumen.Lipolysis_RumenFFA(FeedKey)
                                    Case 2
                                        C12_0 = C.GIT.LowerTract.Duodenal_C12_0(FeedKey)
                                        C14_0 = C.GIT.LowerTract.Duodenal_C14_0(FeedKey)
                                        C16_0 = C.GIT.LowerTract.Duodenal_C16_0(FeedKey)
                                        C16_1 = C.GIT.LowerTract.Duodenal_C16_1(FeedKey)
                                        C18_0 = C.GIT.LowerTract.Duodenal_C18_0(FeedKey)
                                        C18_1_Trans = C.GIT.LowerTract.Duodenal_C18_1_Trans(FeedKey)
                                        C18_1_Cis = C.GIT.LowerTract.Duodenal_C18_1_Cis(FeedKey)
                                        C18_2 = C.GIT.LowerTract.Duodenal_C18_2(FeedKey)
                                        C18_3 = C.GIT.LowerTract.Duodenal_C18_3(FeedKey)
                                        otherLipid = C.GIT.LowerTract.Duodenal_Other(FeedKey)
                                        Total = C.GIT.LowerTract.Duodenal_FA(FeedKey)
                                    Case 3
                                        C12_0 = C.GIT.LowerTract.Absorbed_C12_0(FeedKey)
                                        C14_0 = C.GIT.LowerTract.Absorbed_C14_0(FeedKey)
                                        C16_0 = C.GIT.LowerTract.Absorbed_C16_0(FeedKey)
                                        C16_1 = C.GIT.LowerTract.Absorbed_C16_1(FeedKey)
                                        C18_0 = C.GIT.LowerTract.Absorbed_C18_0(FeedKey)
                                        C18_1_Trans = C.GIT.LowerTract.Absorbed_C18_1_Trans(FeedKey)
                                        C18_1_Cis = C.GIT.LowerTract.Absorbed_C18_1_Cis(FeedKey)
                                        C18_2 = C.GIT.LowerTract.Absorbed_C18_2(FeedKey)
                                        C18_3 = C.GIT.LowerTract.Absorbed_C18_3(FeedKey)
                                        otherLipid = C.GIT.LowerTract.Absorbed_Other(FeedKey)
                                        Total = C.GIT.LowerTract.Absorbed_FA(FeedKey)
                                    Case 5
                                        C12_0 = (C.GIT.LowerTract.Absorbed_C12_0(FeedKey) / C.GIT.LowerTract.Duodenal_C12_0(FeedKey)) * 100
                                        C14_0 = (C.GIT.LowerTract.Absorbed_C14_0(FeedKey) / C.GIT.LowerTract.Duodenal_C14_0(FeedKey)) * 100
                                        C16_0 = (C.GIT.LowerTract.Absorbed_C16_0(FeedKey) / C.GIT.LowerTract.Duodenal_C16_0(FeedKey)) * 100
                                        C16_1 = (C.GIT.LowerTract.Absorbed_C16_1(FeedKey) / C.GIT.LowerTract.Duodenal_C16_1(FeedKey)) * 100
                                        C18_0 = (C.GIT.LowerTract.Absorbed_C18_0(FeedKey) / C.GIT.LowerTract.Duodenal_C18_0(FeedKey)) * 100
                                        C18_1_Trans = (C.GIT.LowerTract.Absorbed_C18_1_Trans(FeedKey) / C.GIT.LowerTract.Duodenal_C18_1_Trans(FeedKey)) * 100
                                        C18_1_Cis = (C.GIT.LowerTract.Absorbed_C18_1_Cis(FeedKey) / C.GIT.LowerTract.Duodenal_C18_1_Cis(FeedKey)) * 100
                                        C18_2 = (C.GIT.LowerTract.Absorbed_C18_2(FeedKey) / C.GIT.LowerTract.Duodenal_C18_2(FeedKey)) * 100
                                        C18_3 = (C.GIT.LowerTract.Absorbed_C18_3(FeedKey) / C.GIT.LowerTract.Duodenal_C18_3(FeedKey)) * 100
                                        otherLipid = (C.GIT.LowerTract.Absorbed_Other(FeedKey) / C.GIT.LowerTract.Duodenal_Other(FeedKey)) * 100
                                        Total = (C.GIT.LowerTract.Absorbed_FA(FeedKey) / C.GIT.LowerTract.Duodenal_FA(FeedKey)) * 100
                                End Select
                            Else
                                ' Entries that are neither feeds nor composites are skipped, and
                                ' their row stays empty. Row positions follow the entry index, not
                                ' a running count.
                                Continue For
                            End If
                            ' Entry i goes on row i + 2, below the title (row 0) and the header
                            ' (row 1). For example, three entries fill rows 2, 3 and 4.
                            .Cells(i + 2, 0).Text = FeedName
                            If FatID >= 0 Then
                                .Cells(i + 2, 1).Text = Format(FatID, "0.0")
                            Else
                                .Cells(i + 2, 1).Text = RM.GetString("n/a_")
                            End If
                            ' Digestibility percentages print with one decimal; gram amounts print
                            ' with two.
                            If TableType = 5 Then 'digestability table
                                .Cells(i + 2, 2).Text = Format(C12_0, "0.0")
                                .Cells(i + 2, 3).Text = Format(C14_0, "0.0")
                                .Cells(i + 2, 4).Text = Format(C16_0, "0.0")
                                .Cells(i + 2, 5).Text = Format(C16_1, "0.0")
                                .Cells(i + 2, 6).Text = Format(C18_0, "0.0")
                                .Cells(i + 2, 7).Text = Format(C18_1_Trans, "0.0")
                                .Cells(i + 2, 8).Text = Format(C18_1_Cis, "0.0")
                                .Cells(i + 2, 9).Text = Format(C18_2, "0.0")
                                .Cells(i + 2, 10).Text = Format(C18_3, "0.0")
                                .Cells(i + 2, 11).Text = Format(otherLipid, "0.0")
                                .Cells(i + 2, 12).Text = Format(Total, "0.0")
                            Else
                                .Cells(i + 2, 2).Text = Format(C12_0, "0.00")
                                .Cells(i + 2, 3).Text = Format(C14_0, "0.00")
                                .Cells(i + 2, 4).Text = Format(C16_0, "0.00")
                                .Cells(i + 2, 5).Text = Format(C16_1, "0.00")
                                .Cells(i + 2, 6).Text = Format(C18_0, "0.00")
                                .Cells(i + 2, 7).Text = Format(C18_1_Trans, "0.00")
                                .Cells(i + 2, 8).Text = Format(C18_1_Cis, "0.00")
                                .Cells(i + 2, 9).Text = Format(C18_2, "0.00")
                                .Cells(i + 2, 10).Text = Format(C18_3, "0.00")
                                .Cells(i + 2, 11).Text = Format(otherLipid, "0.00")
                                .Cells(i + 2, 12).Text = Format(Total, "0.00")
                            End If

                        Next
                        'now the totals!
                        row = Ration.NumFeeds + 3
                        ' The total row is placed at NumFeeds + 3, one blank row after the last
                        ' entry. With three entries, that is row 6, leaving row 5 empty.
                        .Cells(row, 0).Text = RM.GetString("Total")
                        Select Case TableType
                            Case 0 'intake
                                ' Totals come from the animal's whole-ration figures rather than
                                ' summing the displayed rows, so they need not equal the column
                                ' sums shown above.
                                .Cells(row, 2).Text = Format(C.GIT.Total_C12_0_Intake, "0.00")
                                .Cells(row, 3).Text = Format(C.GIT.Total_C14_0_Intake, "0.00")
                                .Cells(row, 4).Text = Format(C.GIT.Total_C16_0_Intake, "0.00")
                                .Cells(row, 5).Text = Format(C.GIT.Total_C16_1_Intake, "0.00")
                                .Cells(row, 6).Text = Format(C.GIT.Total_C18_0_Intake, "0.00")
                                .Cells(row, 7).Text = Format(C.GIT.Total_C18_1_Trans_Intake, "0.00")
                                .Cells(row, 8).Text = Format(C.GIT.Total_C18_1_Cis_Intake, "0.00")
                                .Cells(row, 9).Text = Format(C.GIT.Total_C18_2_Intake, "0.00")
                                .Cells(row, 10).Text = Format(C.GIT.Total_C18_3_Intake, "0.00")
                                .Cells(row, 11).Text = Format(C.GIT.Total_OtherLipid_Intake, "0.00")
                                .Cells(row, 12).Text = Format(C.GIT.Total_LCFA_Intake, "0.00")
                            Case 1 'lipolysed
                                .Cells(row, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C12_0, "0.00")
                                .Cells(row, 3).Text = Format(C.GIT.Rumen.Total_Lipolysis_C14_0, "0.00")
                                .Cells(row, 4).Text = Format(C.GIT.Rumen.Total_Lipolysis_C16_0, "0.00")
                                .Cells(row, 5).Text = Format(C.GIT.Rumen.Total_Lipolysis_C16_1, "0.00")
                                .Cells(row, 6).Text = Format(C.GIT.Rumen.Total_Lipolysis_C18_0, "0.00")
                                .Cells(row, 7).Text = Format(C.GIT.Rumen.Total_Lipolysis_C18_1_Trans, "0.00")
                                .Cells(row, 8).Text = Format(C.GIT.Rumen.Total_Lipolysis_C18_1_Cis, "0.00")
                                .Cells(row, 9).Text = Format(C.GIT.Rumen.Total_Lipolysis_C18_2, "0.00")
                                .Cells(row, 10).Text = Format(C.GIT.Rumen.Total_Lipolysis_C18_3, "0.00")
                                .Cells(row, 11).Text = Format(C.GIT.Rumen.Total_Lipolysis_Other, "0.00")
                                ' As in the per-feed rows, the lipolysed total column shows the
                                ' rumen free fatty acid total rather than the sum of the acid
                                ' columns.
                                .Cells(row, 12).Text = Format(C.GIT.Rumen.Total_Lipolysis_RumenFFA, "0.00")
                            Case 2 'duodenal
                                .Cells(row, 2).Text = Format(C.GIT.LowerTract.Total_Duodenal_C12_0, "0.00")
                                .Cells(row, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C14_0, "0.00")
                                .Cells(row, 4).Text = Format(C.GIT.LowerTract.Total_Duodenal_C16_0, "0.00")
                                .Cells(row, 5).Text = Format(C.GIT.LowerTract.Total_Duodenal_C16_1, "0.00")
                                .Cells(row, 6).Text = Format(C.GIT.LowerTract.Total_Duodenal_C18_0, "0.00")
                                .Cells(row, 7).Text = Format(C.GIT.LowerTract.Total_Duodenal_C18_1_Trans, "0.00")
                                .Cells(row, 8).Text = Format(C.GIT.LowerTract.Total_Duodenal_C18_1_Cis, "0.00")
                                .Cells(row, 9).Text = Format(C.GIT.LowerTract.Total_Duodenal_C18_2, "0.00")
                                .Cells(row, 10).Text = Format(C.GIT.LowerTract.Total_Duodenal_C18_3, "0.00")
                                .Cells(row, 11).Text = Format(C.GIT.LowerTract.Total_Duodenal_Other, "0.00")
                                .Cells(row, 12).Text = Format(C.GIT.LowerTract.Total_Duodenal_FA, "0.00")
                            Case 3 'absorbed
                                .Cells(row, 2).Text = Format(C.GIT.LowerTract.Total_Absorbed_C12_0, "0.00")
                                .Cells(row, 3).Text = Format(C.GIT.LowerTract.Total_Absorbed_C14_0, "0.00")
                                .Cells(row, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C16_0, "0.00")
                                .Cells(row, 5).Text = Format(C.GIT.LowerTract.Total_Absorbed_C16_1, "0.00")
                                .Cells(row, 6).Text = Format(C.GIT.LowerTract.Total_Absorbed_C18_0, "0.00")
                                .Cells(row, 7).Text = Format(C.GIT.LowerTract.Total_Absorbed_C18_1_Trans, "0.00")
                                .Cells(row, 8).Text = Format(C.GIT.LowerTract.Total_Absorbed_C18_1_Cis, "0.00")
                                .Cells(row, 9).Text = Format(C.GIT.LowerTract.Total_Absorbed_C18_2, "0.00")
                                .Cells(row, 10).Text = Format(C.GIT.LowerTract.Total_Absorbed_C18_3, "0.00")
                                .Cells(row, 11).Text = Format(C.GIT.LowerTract.Total_Absorbed_Other, "0.00")
                                .Cells(row, 12).Text = Format(C.GIT.LowerTract.Total_Absorbed_FA, "0.00")
                            Case 5 'digested
                                ' Total digestibility divides the total absorbed by the total
                                ' duodenal flow for each acid and scales by 100. For example, 400
                                ' g of 500 g prints 80.0. Zero duodenal flow gives NaN or
                                ' infinity.
                                .Cells(row, 2).Text = Format((C.GIT.LowerTract.Total_Absorbed_C12_0 / C.GIT.LowerTract.Total_Duodenal_C12_0) * 100, "0.0")
                                .Cells(row, 3).Text = Format((C.GIT.LowerTract.Total_Absorbed_C14_0 / C.GIT.LowerTract.Total_Duodenal_C14_0) * 100, "0.0")
                                .Cells(row, 4).Text = Format((C.GIT.LowerTract.Total_Absorbed_C16_0 / C.GIT.LowerTract.Total_Duodenal_C16_0) * 100, "0.0")
                                .Cells(row, 5).Text = Format((C.GIT.LowerTract.Total_Absorbed_C16_1 / C.GIT.LowerTract.Total_Duodenal_C16_1) * 100, "0.0")
                                .Cells(row, 6).Text = Format((C.GIT.LowerTract.Total_Absorbed_C18_0 / C.GIT.LowerTract.Total_Duodenal_C18_0) * 100, "0.0")
                                .Cells(row, 7).Text = Format((C.GIT.LowerTract.Total_Absorbed_C18_1_Trans / C.GIT.LowerTract.Total_Duodenal_C18_1_Trans) * 100, "0.0")
                                .Cells(row, 8).Text = Format((C.GIT.LowerTract.Total_Absorbed_C18_1_Cis / C.GIT.LowerTract.Total_Duodenal_C18_1_Cis) * 100, "0.0")
                                .Cells(row, 9).Text = Format((C.GIT.LowerTract.Total_Absorbed_C18_2 / C.GIT.LowerTract.Total_Duodenal_C18_2) * 100, "0.0")
                                .Cells(row, 10).Text = Format((C.GIT.LowerTract.Total_Absorbed_C18_3 / C.GIT.LowerTract.Total_Duodenal_C18_3) * 100, "0.0")
                                .Cells(row, 11).Text = Format((C.GIT.LowerTract.Total_Absorbed_Other / C.GIT.LowerTract.Total_Duodenal_Other) * 100, "0.0")
                                .Cells(row, 12).Text = Format((C.GIT.LowerTract.Total_Absorbed_FA / C.GIT.LowerTract.Total_Duodenal_FA) * 100, "0.0")
                        End Select
                        ' The note goes two rows below the totals, with one blank row between. It
                        ' spans every column the table has at this point, which the header row has
                        ' already extended to 13 (0 to 12).
                        If HasMixes = True Then
                            .Cells(row + 2, 0).Text = RM.GetString("NOTE:") + "  " + RM.GetString("Total values include mix contributions")
                            .Cells(row + 2, 0).SpanCols = .Cols.Count
                        End If

                    End If
                    For i As Integer = 0 To 12 Step 1
                        If i = 0 Then
                            .Cols(i).Style.TextAlignHorz = AlignHorzEnum.Left
                        Else
                            .Cols(i).Style.TextAlignHorz = AlignHorzEnum.Center
                        End If
                    Next
                End If
                ' Per-feed column widths total 19 cm: 3.8 for names, 2 for Fat-ID and 11 x 1.2 for
                ' the acids and total. All cells are centred both ways.
                If TableType <> 4 Then
                    For i As Integer = 0 To 12 Step 1
                        If i = 0 Then
                            .Cols(i).Width = New Unit(3.8, UnitTypeEnum.Cm)
                        ElseIf i = 1 Then
                            .Cols(i).Width = New Unit(2, UnitTypeEnum.Cm)
                        Else
                            .Cols(i).Width = New Unit(1.2, UnitTypeEnum.Cm)
                        End If
                        .Cols(i).Style.TextAlignHorz = AlignHorzEnum.Center
                        .Cols(i).Style.TextAlignVert = AlignVertEnum.Center
                    Next
                Else
                    ' Fecal column widths total 19 cm as well: 10 x 1.7 for the acids plus 2 for
                    ' the total.
                    For i As Integer = 0 To 10 Step 1
                        If i = 10 Then
                            .Cols(i).Width = New Unit(2, UnitTypeEnum.Cm)
                        Else
                            .Cols(i).Width = New Unit(1.7, UnitTypeEnum.Cm)
                        End If
                        .Cols(i).Style.TextAlignHorz = AlignHorzEnum.Center
                        .Cols(i).Style.TextAlignVert = AlignVertEnum.Center
                    Next
                End If
            End If
            'v. 6.5-=-=-=-=-=-=-=-=-=-=-=-=-=-=--=-=-
            Dim RowTotalHeight As Single = 0
            ' Every row, including blank spacer rows, gets a fixed 0.5 cm height. The running sum
            ' gives the table height; for example, the 21 summary rows (0 to 20) give 10.5 cm.
            For i As Integer = 0 To .Rows.Count - 1 Step 1
                .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Cm)
                RowTotalHeight = RowTotalHeight + 0.5
            Next
            ' The fixed 19 cm width matches the column width sums set in each branch above, so the
            ' columns fill the table exactly.
            .Width = New Unit(19, UnitTypeEnum.Cm)
            .Height = New Unit(RowTotalHeight, UnitTypeEnum.Cm)
            ' Grid lines are set on the table style, so every cell, including empty spacer rows
            ' and skipped entry rows, is drawn boxed in black.
            .Style.GridLines.All = New LineDef(Color.Black)
        End With
        ' The table is returned unplaced. With a null ration or feed fields, the failures would
        ' already have surfaced above, since nothing here catches errors.
        Return Table
    End Function

End Module
