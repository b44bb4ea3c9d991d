' Builds the carbohydrate pools output sheet (sheet 9 of fpOutputs) for the working animal's
' ration. A first pass over the recipe's feeds decides whether any feed or composite has a
' password that has not been entered. If one does, the sheet shrinks to a single message.
' Otherwise the sheet gets a unit selector, heading rows, one row per ration feed with its pool
' values in the unit chosen by My.Settings.CHOPoolsTabOption (0 % DM, 1 % CHO, 2 amount), and a
' Total row computed from the GIT whole-diet intakes. Column widths and row tags are set last
' because the auto widths are sized from the text already written.
Imports JALNENEX.Cattle_Class_Library
Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region "Member Variables"

    'External recipe properties

#End Region


#Region "Set Up Spreadsheets"

    ''' <summary>
    ''' Rebuilds sheet 9 from scratch on each call. It reads workingC, its ration and the stored tab
    ''' option. A workingC of Nothing still produces the headings and an empty 7-row layout with
    ''' only the Total label.
    ''' </summary>
    Public Sub SetUp_CHO_Pools_Tab()
        Dim FeedID, FeedName As String
        Dim ic, e As Integer
        Dim tst As Single
        Dim F1 As clsFeed
        Dim CompFlag As Boolean
        Dim LongestName As String = ""
        ' The radio items are in the order of the option values 0, 1 and 2 tested by the Select
        ' Case blocks below, so reordering them would change which branch each button leads to.
        Dim mltype As New MultiOptionCellType
        mltype.Items = {RM.GetString("%DM"), RM.GetString("%CHO"), RM.GetString("Amount")}
        mltype.Orientation = FarPoint.Win.RadioOrientation.Horizontal
        Dim TextFontStyle As New System.Drawing.Font(My.Settings.ProgramFont, FontStyle.Underline)

        ' Adjust output totals based on total diet CHO

        Dim DM_VFA, DM_La, DM_OOA, DM_Sug, DM_Sta, DM_SolFib, DM_AvailNDFCHO, DM_UnavailNDFCHO, DM_NFC, DM_NDFCHO, DM_NDF As Single
        ' The CHO_* variables hold one feed row's values in the chosen unit. The DM_* variables
        ' hold the Total row values, and g_NDFCHO is the whole-diet carbohydrate sum the Total row
        ' is built from.
        Dim CHO_VFA, CHO_La, CHO_OOA, CHO_Sug, CHO_Sta, CHO_SolFib, CHO_AvailNDFCHO, CHO_UnavailNDFCHO, CHO_NFC, CHO_NDFCHO As Single
        Dim g_VFA, g_La, g_OOA, g_Sug, g_Sta, g_SolFib, g_AvailNDFCHO, g_UnavailNDFCHO, g_NFC, g_NDFCHO As Single
        Dim CHO_Tot1, CHO_Tot2 As Single
        Dim CompsPresent As Boolean
        Dim passwordProtected As Boolean = False
        Dim FeedPasswordEntered As Boolean
        Dim oText As New TextCellType

        ' Scans the recipe's feeds, not the ration's. A feed or composite counts as locked when
        ' its password is non-empty and Feed_Password_Present returns False for it. The first
        ' locked item ends the scan, so CompsPresent only reflects the items seen before that
        ' point.
        If Not (IsNothing(workingC)) Then
            If (workingC.Ration.Recipe.Feeds.Count > 0) Then
                For cc = 0 To (workingC.Ration.Recipe.Feeds.Count - 1)
                    If TypeOf workingC.Ration.Recipe.Feeds.Item(cc) Is clsComposite Then
                        CompsPresent = True
                        If CType(workingC.Ration.Recipe.Feeds.Item(cc), clsComposite).Password = "" OrElse
                           Feed_Password_Present(CType(workingC.Ration.Recipe.Feeds.Item(cc), clsComposite).Password) = True Then
                            ' do nothing
                        Else
                            ' A single locked item is enough to replace the whole tab with the
                            ' message further down.
                            passwordProtected = True
                            Exit For
                        End If
                    ElseIf TypeOf workingC.Ration.Recipe.Feeds.Item(cc) Is clsFeed Then
                        If CType(workingC.Ration.Recipe.Feeds.Item(cc), clsFeed).Password = "" Then
                            ' do nothing
                        ElseIf Feed_Password_Present(CType(workingC.Ration.Recipe.Feeds.Item(cc), clsFeed).Password) = True Then
                            ' also do nothing
                        Else
                            passwordProtected = True
                            Exit For
                        End If
                    End If
                Next
            End If
        End If

        With Me.fpOutputs.Sheets(9)

            ' Clearing old stuff
            .ColumnHeader.Visible = False
            .RowHeader.Visible = False

            ' Freezing one column and five rows keeps the ingredient names and the heading rows 0
            ' to 4 in view while scrolling.
            .FrozenColumnCount = 1

            .FrozenRowCount = 5

            If passwordProtected = False Then

                ' If there's a Composite on the Ration, add two more rows
                ' to accommodate the heading and Totals rows

                If Not IsNothing(workingC) AndAlso Not workingC.Ration Is Nothing Then
                    ' Rows 0 to 4 are headings and feed rows start at 5, followed by a blank row
                    ' and the Total row. Composites add a further blank row and a note row. For
                    ' example, 3 feeds give e = 10 with Total at row 9; with a composite, e = 12,
                    ' Total stays at row 9 and the note goes to row 11. CompsPresent here comes
                    ' from the recipe scan above.
                    If CompsPresent = False Then
                        e = workingC.Ration.NumFeeds + 7
                    Else
                        e = workingC.Ration.NumFeeds + 9
                    End If
                Else
                    e = 7
                    CompsPresent = False
                End If
            Else
                e = 7
            End If

            .Rows.Count = e
            .Columns.Count = 17

            ' Clears the whole grid so that text and cell types from a previous build do not
            ' survive in rows that are now reused.
            .ClearRange(0, 0, .Rows.Count, .Columns.Count, False)

            .Cells(0, 0).CellType = mltype
            ' Row 0 holds the unit selector, preset to the stored option, so the selector and the
            ' numbers below always show the same mode.
            .Cells(0, 0).Value = My.Settings.CHOPoolsTabOption
            .Cells(0, 0).ColumnSpan = 8

            If passwordProtected = False Then
                .Cells(4, 0).Text = RM.GetString("Ingredient")
                .Cells(4, 0).HorizontalAlignment = CellHorizontalAlignment.Left
                .Cells(4, 0).Font = TextFontStyle

                .Cells(e - 1, 0).Text = RM.GetString("Ration")

                ' headings row+1: % Dry Matter / % CHO / Grams
                .Cells(4, 2).Text = RM.GetString("Total")
                .Cells(4, 2).Font = TextFontStyle
                ' The title follows the stored option. A value outside 0 to 2 leaves row 2 without
                ' a title.
                Select Case My.Settings.CHOPoolsTabOption
                    Case 0
                        .Cells(2, 4).Text = RM.GetString("Carbohydrate Pools") & " - " & RM.GetString("% Dry Matter")
                    Case 1
                        .Cells(2, 4).Text = RM.GetString("Carbohydrate Pools") & " - " & RM.GetString("% CHO")
                    Case 2
                        .Cells(2, 4).Text = RM.GetString("Carbohydrate Pools") & " - " & RM.GetString("Amount") & " " & RM.GetString("(g)")
                End Select

                ' The group headings on rows 2 and 3 span the columns beneath them: NFC covers
                ' columns 4 to 9, fiber covers 11 to 12 and totals cover 14 to 15. Columns 1, 3,
                ' 10 and 13 stay empty as spacers.
                .Cells(2, 4).ColumnSpan = 10

                .Cells(3, 4).Text = RM.GetString("NFC")
                .Cells(3, 4).ColumnSpan = 6

                .Cells(3, 11).Text = RM.GetString("NDF CHO") & " (" & RM.GetString("Fiber") & ")"
                .Cells(3, 11).ColumnSpan = 2

                .Cells(3, 14).Text = RM.GetString("Total")
                .Cells(3, 14).ColumnSpan = 2


                .Cells(4, 2).Text = RM.GetString("Total")
                .Cells(4, 2).Font = TextFontStyle
                .Cells(4, 4).Text = RM.GetString("VFAs")
                .Cells(4, 4).Font = TextFontStyle
                .Cells(4, 5).Text = RM.GetString("Lactic")
                .Cells(4, 5).Font = TextFontStyle
                .Cells(4, 6).Text = RM.GetString("OOAs")
                .Cells(4, 6).Font = TextFontStyle
                .Cells(4, 7).Text = RM.GetString("Sugar")
                .Cells(4, 7).Font = TextFontStyle
                .Cells(4, 8).Text = RM.GetString("Starch")
                .Cells(4, 8).Font = TextFontStyle
                .Cells(4, 9).Text = RM.GetString("Sol. Fiber")
                .Cells(4, 9).Font = TextFontStyle
                .Cells(4, 11).Text = RM.GetString("Avail")
                .Cells(4, 11).Font = TextFontStyle
                .Cells(4, 12).Text = RM.GetString("Unavail")
                .Cells(4, 12).Font = TextFontStyle
                .Cells(4, 14).Text = RM.GetString("NFC")
                .Cells(4, 14).Font = TextFontStyle
                .Cells(4, 15).Text = RM.GetString("NDF CHO")
                .Cells(4, 15).Font = TextFontStyle

                If Not IsNothing(workingC) Then
                    If Not workingC.Ration Is Nothing Then

                        ' Feed ic of the ration is written to row ic + 5, directly under the
                        ' column headings on row 4.
                        For ic = 0 To workingC.Ration.NumFeeds - 1

                            If TypeOf workingC.Ration.Feeds(ic) Is clsFeed Then
                                F1 = workingC.Ration.Feeds(ic)
                                FeedID = F1.ID
                                FeedName = F1.Name
                                CompFlag = False
                                ' tst is the dry matter fed of this feed, and only mode 2 uses it.
                                tst = workingC.Ration.DMFed(ic)

                                ' Mode 0 shows the feed's own composition values. Avail is NDF
                                ' minus CHO_C and Unavail is CHO_C, so the two fiber columns
                                ' always add up to the feed's NDF.
                                Select Case My.Settings.CHOPoolsTabOption
                                    Case 0

                                        ' use actual % feed DM for VFAs, etc.
                                        CHO_VFA = F1.CHO_A1
                                        CHO_La = F1.CHO_A2
                                        CHO_OOA = F1.CHO_A3
                                        CHO_Sug = F1.Sugar
                                        CHO_Sta = F1.Starch
                                        CHO_SolFib = F1.SolFiber
                                        CHO_AvailNDFCHO = F1.NDF - F1.CHO_C
                                        CHO_UnavailNDFCHO = F1.CHO_C
                                        CHO_NFC = F1.NFC
                                        CHO_NDFCHO = F1.NDF

                                    Case 1

                                        ' Mode 1 rescales each pool to a share of the feed's CHO;
                                        ' for example, Sugar 6 with CHO 60 gives 10.00. A feed
                                        ' whose CHO is zero or below shows zeros instead of
                                        ' causing a division by zero.
                                        If F1.CHO > 0 Then

                                            CHO_VFA = F1.CHO_A1 / F1.CHO * 100
                                            CHO_La = F1.CHO_A2 / F1.CHO * 100
                                            CHO_OOA = F1.CHO_A3 / F1.CHO * 100
                                            CHO_Sug = F1.Sugar / F1.CHO * 100
                                            CHO_Sta = F1.Starch / F1.CHO * 100
                                            CHO_SolFib = F1.SolFiber / F1.CHO * 100
                                            CHO_AvailNDFCHO = (F1.NDF - F1.CHO_C) / F1.CHO * 100
                                            CHO_UnavailNDFCHO = F1.CHO_C / F1.CHO * 100
                                            CHO_NFC = F1.NFC / F1.CHO * 100
                                            CHO_NDFCHO = F1.NDF / F1.CHO * 100
                                        Else    ' no need to consider this pool if CHO is zero in the feed
                                            CHO_VFA = 0
                                            CHO_La = 0
                                            CHO_OOA = 0
                                            CHO_Sug = 0
                                            CHO_Sta = 0
                                            CHO_SolFib = 0
                                            CHO_AvailNDFCHO = 0
                                            CHO_UnavailNDFCHO = 0
                                            CHO_NFC = 0
                                            CHO_NDFCHO = 0
                                            DM_NDF = 0
                                        End If

                                    Case 2

                                        ' Mode 2 turns a percent of DM into an amount as value /
                                        ' 100 × DM fed × 1000. For example, Sugar 6 with 10 fed
                                        ' gives 600.00, matching the grams heading. A feed with
                                        ' nothing fed shows zeros.
                                        If tst > 0 Then                                      ' has to be greater than zero

                                            CHO_VFA = F1.CHO_A1 / 100 * tst * 1000
                                            CHO_La = F1.CHO_A2 / 100 * tst * 1000
                                            CHO_OOA = F1.CHO_A3 / 100 * tst * 1000
                                            CHO_Sug = F1.Sugar / 100 * tst * 1000
                                            CHO_Sta = F1.Starch / 100 * tst * 1000
                                            CHO_SolFib = F1.SolFiber / 100 * tst * 1000
                                            CHO_AvailNDFCHO = (F1.NDF - F1.CHO_C) / 100 * tst * 1000
                                            CHO_UnavailNDFCHO = F1.CHO_C / 100 * tst * 1000
                                            CHO_NFC = F1.NFC / 100 * tst * 1000
                                            CHO_NDFCHO = F1.NDF / 100 * tst * 1000
                                        Else    ' no need to consider this pool if no DM of the feed is fed
                                            CHO_VFA = 0
                                            CHO_La = 0
                                            CHO_OOA = 0
                                            CHO_Sug = 0
                                            CHO_Sta = 0
                                            CHO_SolFib = 0
                                            CHO_AvailNDFCHO = 0
                                            CHO_UnavailNDFCHO = 0
                                            CHO_NFC = 0
                                            CHO_NDFCHO = 0
                                            DM_NDF = 0
                                        End If
                                End Select

                                ' The pool sum adds eight pools but leaves out the NFC and NDF CHO
                                ' columns. Because Avail plus Unavail equals NDF, the fiber counts
                                ' once. In mode 0, A1 1, Sugar 6, Starch 20, SolFiber 4 and NDF 30
                                ' give 61.00.
                                CHO_Tot1 = CHO_VFA + CHO_La + CHO_OOA + CHO_Sug + CHO_Sta + CHO_SolFib + CHO_AvailNDFCHO + CHO_UnavailNDFCHO

                            ElseIf TypeOf workingC.Ration.Feeds(ic) Is clsComposite Then

                                ' A composite contributes only its name and the flag. Setting
                                ' CompsPresent here does not resize the sheet, because e was
                                ' already fixed from the recipe scan.
                                Dim CF As clsComposite = workingC.Ration.Feeds(ic)
                                FeedID = CF.ID
                                FeedName = CF.Name
                                CompFlag = True
                                CompsPresent = True
                            End If

                            ' this keeps track of the longest name used in the pool table so
                            ' that the first column width can be automatically set

                            If FeedName.Length > LongestName.Length Then
                                LongestName = FeedName
                            End If

                            .Cells(ic + 5, 0).Text = FeedName

                            ' 2 = Total []
                            ' 4 = VFA []
                            ' 5 = Lactic []
                            ' 6 = OOA []
                            ' 7 = Sugar []
                            ' 8 = Starch []
                            ' 9 = Sol Fib
                            ' 11 = AvailNDFCHO
                            ' 12 = UnAvailNDFCHO
                            ' 14 = NFC
                            ' 15= NDFCHO


                            If CompFlag = False Then

                                ' The text cell type shows exactly the string formatted to two
                                ' decimals, so the cell keeps no numeric value.
                                .Cells(ic + 5, 2).CellType = oText
                                .Cells(ic + 5, 2).Text = Format(CHO_Tot1, "0.00")                         ' pool sum

                                .Cells(ic + 5, 4).CellType = oText
                                .Cells(ic + 5, 4).Text = Format(CHO_VFA, "0.00")
                                .Cells(ic + 5, 5).CellType = oText
                                .Cells(ic + 5, 5).Text = Format(CHO_La, "0.00")
                                .Cells(ic + 5, 6).CellType = oText
                                .Cells(ic + 5, 6).Text = Format(CHO_OOA, "0.00")
                                .Cells(ic + 5, 7).CellType = oText
                                .Cells(ic + 5, 7).Text = Format(CHO_Sug, "0.00")
                                .Cells(ic + 5, 8).CellType = oText
                                .Cells(ic + 5, 8).Text = Format(CHO_Sta, "0.00")
                                .Cells(ic + 5, 9).CellType = oText
                                .Cells(ic + 5, 9).Text = Format(CHO_SolFib, "0.00")
                                .Cells(ic + 5, 11).CellType = oText
                                .Cells(ic + 5, 11).Text = Format(CHO_AvailNDFCHO, "0.00")
                                .Cells(ic + 5, 12).CellType = oText
                                .Cells(ic + 5, 12).Text = Format(CHO_UnavailNDFCHO, "0.00")
                                .Cells(ic + 5, 14).CellType = oText
                                .Cells(ic + 5, 14).Text = Format(CHO_NFC, "0.00")
                                .Cells(ic + 5, 15).CellType = oText
                                .Cells(ic + 5, 15).Text = Format(CHO_NDFCHO, "0.00")

                            Else    'if that row is a Composite, replace numeric values with "n/a_"

                                ' Composite rows show n/a in every mode because no pool values are
                                ' computed for them.
                                .Cells(ic + 5, 2).Text = RM.GetString("n/a_")
                                .Cells(ic + 5, 4).Text = RM.GetString("n/a_")
                                .Cells(ic + 5, 5).Text = RM.GetString("n/a_")
                                .Cells(ic + 5, 6).Text = RM.GetString("n/a_")
                                .Cells(ic + 5, 7).Text = RM.GetString("n/a_")
                                .Cells(ic + 5, 8).Text = RM.GetString("n/a_")
                                .Cells(ic + 5, 9).Text = RM.GetString("n/a_")
                                .Cells(ic + 5, 11).Text = RM.GetString("n/a_")
                                .Cells(ic + 5, 12).Text = RM.GetString("n/a_")
                                .Cells(ic + 5, 14).Text = RM.GetString("n/a_")
                                .Cells(ic + 5, 15).Text = RM.GetString("n/a_")

                            End If

                        Next
                    End If
                End If

                Dim RowNum As Integer

                ' Without composites the Total row is the last row. With composites it moves up
                ' two rows so the note can take the last row.
                If CompsPresent = False Then
                    RowNum = e - 1
                Else
                    RowNum = e - 3
                End If

                .Cells(RowNum, 0).Text = RM.GetString("Total")                              ' Total row

                If Not IsNothing(workingC) Then
                    ' The A1, A2, A3 and CHO_C intakes are divided by 1000 while the others are
                    ' not, so those four are held 1000 times larger than the rest. The NDF minus
                    ' CHO_C and the plus CHO_C cancel out, leaving A1 to A3, sugar, starch,
                    ' soluble fiber and NDF. For example, A1 500, Sugar 1, Starch 5 and NDF 6 sum
                    ' to 12.5.
                    g_NDFCHO = workingC.GIT.Total_CHO_A1_Intake / 1000 + workingC.GIT.Total_CHO_A2_Intake / 1000 + workingC.GIT.Total_CHO_A3_Intake / 1000 + workingC.GIT.Total_Sugar_Intake + workingC.GIT.Total_Starch_Intake + workingC.GIT.Total_SolFiber_Intake + (workingC.GIT.Total_NDF_Intake - workingC.GIT.Total_CHO_C_Intake / 1000) + workingC.GIT.Total_CHO_C_Intake / 1000
                    Select Case My.Settings.CHOPoolsTabOption
                        Case 0
                            ' use actual % diet DM for CHO pools when CHO is given as % dietary DM
                            If workingC.TotalDMFed > 0 Then
                                DM_VFA = g_NDFCHO / workingC.TotalDMFed * 100
                                DM_La = workingC.GIT.Total_CHO_A1_Intake / (workingC.TotalDMFed * 1000) * 100
                                DM_OOA = workingC.GIT.Total_CHO_A2_Intake / (workingC.TotalDMFed * 1000) * 100
                                DM_Sug = workingC.GIT.Total_CHO_A3_Intake / (workingC.TotalDMFed * 1000) * 100
                                DM_Sta = workingC.GIT.Total_Sugar_Intake / workingC.TotalDMFed * 100
                                DM_SolFib = workingC.GIT.Total_Starch_Intake / workingC.TotalDMFed * 100
                                DM_AvailNDFCHO = workingC.GIT.Total_SolFiber_Intake / workingC.TotalDMFed * 100
                                DM_UnavailNDFCHO = (workingC.GIT.Total_NDF_Intake * 1000 - workingC.GIT.Total_CHO_C_Intake) / (workingC.TotalDMFed * 1000) * 100
                                DM_NFC = workingC.GIT.Total_CHO_C_Intake / (workingC.TotalDMFed * 1000) * 100
                                DM_NDFCHO = workingC.GIT.Total_NFC_Intake / (workingC.TotalDMFed * 1000) * 100
                                DM_NDF = workingC.GIT.Total_NDF_Intake / workingC.TotalDMFed * 100
                            Else
                                DM_VFA = 0
                                DM_La = 0
                                DM_OOA = 0
                                DM_Sug = 0
                                DM_Sta = 0
                                DM_SolFib = 0
                                DM_AvailNDFCHO = 0
                                DM_UnavailNDFCHO = 0
                                DM_NFC = 0
                                DM_NDFCHO = 0
                                DM_NDF = 0
                            End If
                        Case 1

                            ' Mode 1 divides by the diet sum itself, so the first Total value is
                            ' always 100.00 whenever that sum is positive.
                            If g_NDFCHO > 0 Then    ' 100% CHO = DM equivalent when using %CHO
                                DM_VFA = g_NDFCHO / g_NDFCHO * 100
                                DM_La = workingC.GIT.Total_CHO_A1_Intake / (g_NDFCHO * 1000) * 100
                                DM_OOA = workingC.GIT.Total_CHO_A2_Intake / (g_NDFCHO * 1000) * 100
                                DM_Sug = workingC.GIT.Total_CHO_A3_Intake / (g_NDFCHO * 1000) * 100
                                DM_Sta = workingC.GIT.Total_Sugar_Intake / g_NDFCHO * 100
                                DM_SolFib = workingC.GIT.Total_Starch_Intake / g_NDFCHO * 100
                                DM_AvailNDFCHO = workingC.GIT.Total_SolFiber_Intake / g_NDFCHO * 100
                                DM_UnavailNDFCHO = (workingC.GIT.Total_NDF_Intake * 1000 - workingC.GIT.Total_CHO_C_Intake) / (g_NDFCHO * 1000) * 100
                                DM_NFC = workingC.GIT.Total_CHO_C_Intake / (g_NDFCHO * 1000) * 100
                                DM_NDFCHO = workingC.GIT.Total_NFC_Intake / (g_NDFCHO * 1000) * 100
                                DM_NDF = workingC.GIT.Total_NDF_Intake / g_NDFCHO * 100
                            Else    ' avoid a divide by 0 where CHO of feeds below is 0
                                DM_VFA = 0
                                DM_La = 0
                                DM_OOA = 0
                                DM_Sug = 0
                                DM_Sta = 0
                                DM_SolFib = 0
                                DM_AvailNDFCHO = 0
                                DM_UnavailNDFCHO = 0
                                DM_NFC = 0
                                DM_NDFCHO = 0
                                DM_NDF = 0
                            End If
                        Case 2
                            ' Mode 2 does no division, so it needs no zero guard. The intakes that
                            ' were divided by 1000 above are used as they are and the rest are
                            ' multiplied by 1000, which puts every value on one scale.
                            DM_VFA = g_NDFCHO * 1000
                            DM_La = workingC.GIT.Total_CHO_A1_Intake
                            DM_OOA = workingC.GIT.Total_CHO_A2_Intake
                            DM_Sug = workingC.GIT.Total_CHO_A3_Intake
                            DM_Sta = workingC.GIT.Total_Sugar_Intake * 1000
                            DM_SolFib = workingC.GIT.Total_Starch_Intake * 1000
                            DM_AvailNDFCHO = workingC.GIT.Total_SolFiber_Intake * 1000
                            DM_UnavailNDFCHO = workingC.GIT.Total_NDF_Intake * 1000 - workingC.GIT.Total_CHO_C_Intake
                            DM_NFC = workingC.GIT.Total_CHO_C_Intake
                            DM_NDFCHO = workingC.GIT.Total_NFC_Intake
                            DM_NDF = workingC.GIT.Total_NDF_Intake * 1000
                    End Select

                    ' The Total values go into columns 2 to 15 with the same spacer gaps at 3, 10
                    ' and 13 as the feed rows.
                    .Cells(RowNum, 2).CellType = oText
                    .Cells(RowNum, 2).Text = Format(DM_VFA, "0.00")
                    .Cells(RowNum, 4).CellType = oText
                    .Cells(RowNum, 4).Text = Format(DM_La, "0.00")
                    .Cells(RowNum, 5).CellType = oText
                    .Cells(RowNum, 5).Text = Format(DM_OOA, "0.00")
                    .Cells(RowNum, 6).CellType = oText
                    .Cells(RowNum, 6).Text = Format(DM_Sug, "0.00")
                    .Cells(RowNum, 7).CellType = oText
                    .Cells(RowNum, 7).Text = Format(DM_Sta, "0.00")
                    .Cells(RowNum, 8).CellType = oText
                    .Cells(RowNum, 8).Text = Format(DM_SolFib, "0.00")
                    .Cells(RowNum, 9).CellType = oText
                    .Cells(RowNum, 9).Text = Format(DM_AvailNDFCHO, "0.00")
                    .Cells(RowNum, 11).CellType = oText
                    .Cells(RowNum, 11).Text = Format(DM_UnavailNDFCHO, "0.00")
                    .Cells(RowNum, 12).CellType = oText
                    .Cells(RowNum, 12).Text = Format(DM_NFC, "0.00")
                    .Cells(RowNum, 14).CellType = oText
                    .Cells(RowNum, 14).Text = Format(DM_NDFCHO, "0.00")
                    .Cells(RowNum, 15).CellType = oText
                    .Cells(RowNum, 15).Text = Format(DM_NDF, "0.00")

                    If CompsPresent = True Then
                        ' The note spans every column but one, so its long text is not cut off by
                        ' column 0's width.
                        .Cells(e - 1, 0).Text = RM.GetString("NOTE:") & "  " & RM.GetString("Total values include mix contributions")
                        .Cells(e - 1, 0).ColumnSpan = .Columns.Count - 1
                    End If

                End If
            Else
                ' if password protected
                .Cells(3, 0).Text = RM.GetString("No_Tab_w_PwdProtected_Feeds")
                ' In the locked case the sheet keeps the 7 rows set above and shows only the
                ' selector and this message.
                .Cells(3, 0).ColumnSpan = 16
            End If

            ' Only columns 0 to 15 are aligned; column 16 keeps its default alignment.
            For ic = 0 To 15
                If ic = 0 Then
                    .Columns(ic).HorizontalAlignment = CellHorizontalAlignment.Left
                Else
                    .Columns(ic).HorizontalAlignment = CellHorizontalAlignment.Center
                End If

            Next

            'Set the starting column width
            For ic = 0 To 15
                Select Case ic
                    Case 0                                   ' labels
                        ' Column 0's width is the character count times the font size, so a
                        ' 12-character name at 8 points gives 96.
                        .Columns(ic).Width = CInt(LongestName.Length * fpOutputs.Font.Size)

                    Case 1, 3, 10, 13
                        ' The spacer columns get a fixed narrow width so they only separate the
                        ' column groups.
                        .Columns(ic).Width = 10
                    Case 4, 11, 12
                        .Columns(ic).Width = CInt(7 * fpOutputs.Font.Size)
                    Case Else
                        ' The remaining columns size to their written text plus 10 percent, which
                        ' is why this step runs after every cell has been filled.
                        .Columns(ic).Width = 1.1 * .Columns(ic).GetPreferredWidth     ' autosizes
                End Select
            Next

            ' The "Last Row" tag always goes on index e-1. That is the note row when composites
            ' are present and the Total row otherwise; every row above it is tagged with an empty
            ' string.
            .Rows(0, e - 2).Tag = ""
            .Rows(e - 1).Tag = "Last Row"  ' This isn't a Particular Animal Class. It's a Totals row.

        End With

        AppearanceFunctions.ExtendColumn(Me.fpOutputs, 999, 9, False)

    End Sub

#End Region


End Class
