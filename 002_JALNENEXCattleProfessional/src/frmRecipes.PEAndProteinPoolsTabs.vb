' Builds two output grids on the recipe form's fpOutputs spreadsheet from the working model's
' ration: an energy and protein sheet, and a protein pool sheet. Each routine sizes its sheet from
' the feed count and clears it. It then writes localized header rows, fills one row per ration
' feed from workingC lookups keyed by feed ID, lays out the columns, tags the final row "Last Row"
' and calls AppearanceFunctions.ExtendColumn. Both show headers only when workingC or its Ration
' is missing. The pool sheet's figures follow My.Settings.PrtPoolsTabOption, and the sheet shows a
' message instead when a recipe feed has a password that Feed_Password_Present does not accept.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the P_E sheet with two header rows, then one row per ration feed. Only columns 0–8
    ''' get content; the tenth column stays empty.
    ''' </summary>
    Public Sub SetUp_P_E_Tab()
        Dim i As Integer
        Dim ID As String, Name As String
        Dim NumRows As Integer
        Dim Output_SheetView As FarPoint.Win.Spread.SheetView = Me.fpOutputs.Sheets(Tab.P_E)

        With Output_SheetView
            .ColumnHeader.Visible = False
            .RowHeader.Visible = False

            ' Freezing one column and two rows keeps ingredient names and the two-line header in
            ' view while scrolling.
            .FrozenColumnCount = 1
            .FrozenRowCount = 2
            ' Rows are the two header rows plus one per feed, so 5 feeds give 7 rows and feed i
            ' lands on row i+2. With no model or ration, only the header rows exist.
            If Not IsNothing(Me.workingC) Then
                If Not Me.workingC.Ration Is Nothing Then
                    NumRows = Me.workingC.Ration.NumFeeds + 2
                Else
                    NumRows = 2
                End If
            Else
                NumRows = 2
            End If
            .Rows.Count = NumRows
            .Columns.Count = 10

            ' Passing dataOnly False clears formatting and spans as well as text, so nothing from
            ' an earlier build with a different feed count survives.
            .ClearRange(0, 0, .Rows.Count, .Columns.Count, False)

            .Cells(0, 0).Text = RM.GetString("Ingredient")
            .Cells(1, 0).Text = ""
            .Cells(0, 0).RowSpan = 2

            .Cells(0, 1).Text = RM.GetString("aTDN") & " " & RM.GetString("(%)")
            .Cells(1, 1).Text = ""
            .Cells(0, 1).RowSpan = 2

            .Cells(0, 2).Text = RM.GetString("ME")
            ' The unit label in row 1 spans columns 2–5, so ME, NEl, NEm and NEg share one unit
            ' chosen from the Metric and EnergyUnits settings. Any EnergyUnits value other than
            ' "Mcal" gets MJ.
            If My.Settings.Metric Then
                If My.Settings.EnergyUnits = "Mcal" Then
                    .Cells(1, 2).Text = "(" & RM.GetString("Mcal/kg") & ")"
                Else
                    .Cells(1, 2).Text = "(" & RM.GetString("MJ/kg") & ")"
                End If
            Else
                If My.Settings.EnergyUnits = "Mcal" Then
                    .Cells(1, 2).Text = "(" & RM.GetString("Mcal/lb") & ")"
                Else
                    .Cells(1, 2).Text = "(" & RM.GetString("MJ/lb") & ")"
                End If
            End If
            .Cells(1, 2).ColumnSpan = 4

            .Cells(0, 3).Text = RM.GetString("NEl")
            .Cells(0, 4).Text = RM.GetString("NEm")
            .Cells(0, 5).Text = RM.GetString("NEg")

            .Cells(0, 6).Text = RM.GetString("CP")
            .Cells(1, 6).Text = RM.GetString("(%DM)")

            .Cells(0, 7).Text = RM.GetString("RUP") & " " & RM.GetString("(%DM)")
            .Cells(1, 7).Text = ""
            .Cells(0, 7).RowSpan = 2

            .Cells(0, 8).Text = RM.GetString("RUP") & " " & RM.GetString("(%CP)")
            .Cells(1, 8).Text = ""
            .Cells(0, 8).RowSpan = 2

            'populate table
            If Not IsNothing(Me.workingC) Then
                If Not Me.workingC.Ration Is Nothing Then
                    For i = 0 To Me.workingC.Ration.NumFeeds - 1
                        ' ID and Name come from whichever of the two feed classes the entry is. ID
                        ' is the key for every workingC lookup in this row.
                        If TypeOf Me.workingC.Ration.Feeds(i) Is JALNENEX.Cattle_Class_Library.clsFeed Then
                            ID = CType(Me.workingC.Ration.Feeds(i), JALNENEX.Cattle_Class_Library.clsFeed).ID
                            Name = CType(Me.workingC.Ration.Feeds(i), JALNENEX.Cattle_Class_Library.clsFeed).Name
                        ElseIf TypeOf Me.workingC.Ration.Feeds(i) Is JALNENEX.Cattle_Class_Library.clsComposite Then
                            ID = CType(Me.workingC.Ration.Feeds(i), JALNENEX.Cattle_Class_Library.clsComposite).ID
                            Name = CType(Me.workingC.Ration.Feeds(i), JALNENEX.Cattle_Class_Library.clsComposite).Name
                        End If

                        .Cells(i + 2, 0).Text = Name

                        ' A fraction is scaled to a whole percent, so 0.68 aTDN shows as 68.
                        .Cells(i + 2, 1).Text = Format(Me.workingC.Opt_aTDN(ID) * 100, "0")
                        ' All four energy columns go through the same DisplayPerWeight then
                        ' DisplayEnergy chain, so they match the shared unit label.
                        .Cells(i + 2, 2).Text = Format(DisplayEnergy(DisplayPerWeight(Me.workingC.Opt_ME_Conc(ID))), "0.00")
                        .Cells(i + 2, 3).Text = Format(DisplayEnergy(DisplayPerWeight(Me.workingC.Opt_NEl_Conc(ID))), "0.00")
                        .Cells(i + 2, 4).Text = Format(DisplayEnergy(DisplayPerWeight(Me.workingC.Opt_NEm_Conc(ID))), "0.00")
                        .Cells(i + 2, 5).Text = Format(DisplayEnergy(DisplayPerWeight(Me.workingC.Opt_NEg_Conc(ID))), "0.00")

                        ' CP is read from the recipe's feed collection by ID, not from the ration
                        ' entry. Anything that is not a clsFeed is cast as clsComposite.
                        If TypeOf Me.workingC.Ration.Recipe.Feeds(ID) Is JALNENEX.Cattle_Class_Library.clsFeed Then
                            .Cells(i + 2, 6).Text = Format(CType(Me.workingC.Ration.Recipe.Feeds(ID), JALNENEX.Cattle_Class_Library.clsFeed).CP, "0.00")
                        Else
                            .Cells(i + 2, 6).Text = Format(CType(Me.workingC.Ration.Recipe.Feeds(ID), JALNENEX.Cattle_Class_Library.clsComposite).CP, "0.00")
                        End If

                        ' RUP fractions show as percent with one decimal, so 0.352 shows as 35.2.
                        .Cells(i + 2, 7).Text = Format(Me.workingC.Opt_per_RUP_DM(ID) * 100, "0.0")
                        .Cells(i + 2, 8).Text = Format(Me.workingC.Opt_per_RUP_CP(ID) * 100, "0.0")
                        .Rows(i + 2).Tag = ""
                    Next i
                End If
            End If

            ' Widths are 20% over the preferred width of the current content, so this sizing must
            ' run after the cells are filled.
            For i = 0 To 8
                .Columns(i).Width = 1.2 * .Columns(i).GetPreferredWidth()
                .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next i

            ' With no feeds NumRows is 2, so the tag lands on the second header row.
            .Rows(NumRows - 1).Tag = "Last Row"

        End With

        AppearanceFunctions.ExtendColumn(Me.fpOutputs, 999, 7, False)

    End Sub  'SetUp_P_E_Tab

    ''' <summary>
    ''' Rebuilds the ProteinPools sheet with a radio selector row, heading rows 2–4 and one row per
    ''' ration feed from row 5. A blank row and a Total row follow, plus a blank and a note row when
    ''' mixes are present. A protected feed replaces all of this with a single message.
    ''' </summary>
    Public Sub SetUp_Prt_Pools_Tab()
        Dim i As Integer, j As Integer, lnRowTotal As Integer
        Dim ID As String, Name As String
        Dim NumRows As Integer
        Dim NOTE As String = ""

        Dim f As JALNENEX.Cattle_Class_Library.clsFeed
        Dim comp As JALNENEX.Cattle_Class_Library.clsComposite
        Dim TextCT As New FarPoint.Win.Spread.CellType.TextCellType
        Dim IsComposite As Boolean
        Dim DM As Single
        Dim TotProt As Single
        Dim prot As Single, protA As Single, protB1 As Single, protB2 As Single, protB3 As Single, protC As Single
        Dim TotProtA As Single, TotProtB1 As Single, TotProtB2 As Single, TotProtB3 As Single, TotProtC As Single, TotProt_CP As Single
        Dim MCT As FarPoint.Win.Spread.CellType.MultiOptionCellType
        Dim MCText As String()
        ' The underlined copy of the program font marks the column-heading row.
        Dim fntUnderline As New System.Drawing.Font(My.Settings.ProgramFont, FontStyle.Underline)
        Dim hasComposites As Boolean = False, hasProtectedFeeds As Boolean = False

        ' Scans the recipe's feeds, not the ration's. The first feed whose non-empty password
        ' Feed_Password_Present does not accept sets hasProtectedFeeds and ends the scan. The
        ' protected layout does not read hasComposites, so a mix after that point does not matter.
        If Not IsNothing(workingC) AndAlso Not workingC.Ration Is Nothing Then
            If workingC.Ration.Recipe.Feeds.Count > 0 Then
                For i = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                    If TypeOf workingC.Ration.Recipe.Feeds(i) Is JALNENEX.Cattle_Class_Library.clsComposite Then
                        hasComposites = True
                        If CType(workingC.Ration.Recipe.Feeds(i), JALNENEX.Cattle_Class_Library.clsComposite).Password <> "" Then
                            If Not Feed_Password_Present(CType(workingC.Ration.Recipe.Feeds(i), JALNENEX.Cattle_Class_Library.clsComposite).Password) Then
                                hasProtectedFeeds = True
                                Exit For
                            End If
                        End If
                    ElseIf TypeOf workingC.Ration.Recipe.Feeds(i) Is JALNENEX.Cattle_Class_Library.clsFeed Then
                        If CType(workingC.Ration.Recipe.Feeds(i), JALNENEX.Cattle_Class_Library.clsFeed).Password <> "" Then
                            If Not Feed_Password_Present(CType(workingC.Ration.Recipe.Feeds(i), JALNENEX.Cattle_Class_Library.clsFeed).Password) Then
                                hasProtectedFeeds = True
                                Exit For
                            End If
                        End If
                    End If
                Next i
            End If
        End If
        Dim Output_SheetView As FarPoint.Win.Spread.SheetView = Me.fpOutputs.Sheets(Tab.ProteinPools)

        With Output_SheetView
            .ColumnHeader.Visible = False
            .RowHeader.Visible = False

            .FrozenColumnCount = 1
            .FrozenRowCount = 5
            ' Rows are 5 heading rows, the feeds, a blank row and the Total row, which is NumFeeds
            ' + 7; mixes add two more. For example, 4 feeds put Total on row 10, and with mixes
            ' the note goes on row 12. The protected and empty cases keep 7 rows.
            If Not hasProtectedFeeds Then
                If Not IsNothing(workingC) Then
                    If Not workingC.Ration Is Nothing Then
                        If Not hasComposites Then
                            NumRows = workingC.Ration.NumFeeds + 7
                        Else
                            NumRows = workingC.Ration.NumFeeds + 9
                        End If
                    Else
                        NumRows = 7
                        hasComposites = False
                    End If
                Else
                    NumRows = 7
                    hasComposites = False
                End If
            Else
                NumRows = 7
            End If
            .Rows.Count = NumRows
            .Columns.Count = 10

            ' Clears formatting too, which removes the radio cell type, spans and fonts left by an
            ' earlier build.
            .ClearRange(0, 0, .Rows.Count, .Columns.Count, False)

            ' The radio group's selected index is the stored PrtPoolsTabOption. The Select Case
            ' blocks below compare that setting with "0", "1" and "2", so the item order %DM,
            ' %Protein, Amount must match them.
            MCText = New String() {RM.GetString("%DM"), RM.GetString("%Protein"), RM.GetString("Amount")}
            MCT = New FarPoint.Win.Spread.CellType.MultiOptionCellType
            MCT.Items = MCText
            MCT.Orientation = FarPoint.Win.RadioOrientation.Horizontal
            .Cells(0, 0).CellType = MCT
            .Cells(0, 0).Value = My.Settings.PrtPoolsTabOption
            .Cells(0, 0).ColumnSpan = 8

            If Not hasProtectedFeeds Then
                .Cells(3, 0).Text = RM.GetString("Deg. Rates")
                .Cells(3, 0).HorizontalAlignment = CellHorizontalAlignment.Left
                .Cells(4, 0).Text = RM.GetString("Ingredient")
                .Cells(4, 0).HorizontalAlignment = CellHorizontalAlignment.Left
                .Cells(4, 0).Font = fntUnderline
                ' This label is always replaced. Without mixes the Total row is this same row, and
                ' with mixes the note overwrites it.
                .Cells(NumRows - 1, 0).Text = RM.GetString("Ration")

                .Cells(3, 2).Text = "---->"

                .Cells(4, 2).Text = RM.GetString("Total")
                .Cells(4, 2).Font = fntUnderline

                ' The subheading over columns 4–8 names the unit of the pool figures. An option
                ' outside 0–2 leaves it blank.
                Select Case My.Settings.PrtPoolsTabOption
                    Case CStr(0)
                        .Cells(2, 4).Text = RM.GetString("Protein Pools") & " - " & RM.GetString("% Dry Matter")
                    Case CStr(1)
                        .Cells(2, 4).Text = RM.GetString("Protein Pools") & " - " & RM.GetString("% Protein")
                    Case CStr(2)
                        .Cells(2, 4).Text = RM.GetString("Protein Pools") & " - " & RM.GetString("Amount") & " " & RM.GetString("(g)")
                End Select
                .Cells(2, 4).ColumnSpan = 5

                .Cells(3, 4).Text = RM.GetString("Fast")
                .Cells(3, 5).Text = RM.GetString("Fast")
                .Cells(3, 6).Text = RM.GetString("Med")
                .Cells(3, 7).Text = RM.GetString("Slow")
                .Cells(3, 8).Text = RM.GetString("Unavail")

                ' Columns map to fields as A1 = Prot_A, A2 = Prot_B1, B1 = Prot_B2, B2 = Prot_B3
                ' and C = Prot_C, in both feed and Total rows. Column 3 stays empty.
                .Cells(4, 4).Text = RM.GetString("A1")
                .Cells(4, 4).Font = fntUnderline
                .Cells(4, 5).Text = RM.GetString("A2")
                .Cells(4, 5).Font = fntUnderline
                .Cells(4, 6).Text = RM.GetString("B1")
                .Cells(4, 6).Font = fntUnderline
                .Cells(4, 7).Text = RM.GetString("B2")
                .Cells(4, 7).Font = fntUnderline
                .Cells(4, 8).Text = RM.GetString("C")
                .Cells(4, 8).Font = fntUnderline

                If Not IsNothing(workingC) Then
                    If Not workingC.Ration Is Nothing Then
                        For i = 0 To workingC.Ration.NumFeeds - 1
                            If TypeOf workingC.Ration.Feeds(i) Is JALNENEX.Cattle_Class_Library.clsFeed Then
                                f = CType(workingC.Ration.Feeds(i), JALNENEX.Cattle_Class_Library.clsFeed)
                                ID = f.ID
                                Name = f.Name
                                IsComposite = False
                                ' DM fed for this ration slot; only the Amount option uses it.
                                DM = workingC.Ration.DMFed(i)
                                Select Case My.Settings.PrtPoolsTabOption
                                    Case CStr(0)
                                        protA = f.Prot_A
                                        protB1 = f.Prot_B1
                                        protB2 = f.Prot_B2
                                        protB3 = f.Prot_B3
                                        protC = f.Prot_C
                                    Case CStr(1)
                                        ' Each pool becomes a share of the feed's CP, so Prot_A 4
                                        ' with CP 16 gives 25. The five shares sum to 100 when the
                                        ' pools add up to CP.
                                        protA = f.Prot_A / f.CP * 100
                                        protB1 = f.Prot_B1 / f.CP * 100
                                        protB2 = f.Prot_B2 / f.CP * 100
                                        protB3 = f.Prot_B3 / f.CP * 100
                                        protC = f.Prot_C / f.CP * 100
                                    Case CStr(2)
                                        ' Pool percent is applied to DM fed and scaled by 1000, so
                                        ' Prot_A 4 with DM 10 gives 4/100*10*1000 = 400.
                                        protA = f.Prot_A / 100 * DM * 1000
                                        protB1 = f.Prot_B1 / 100 * DM * 1000
                                        protB2 = f.Prot_B2 / 100 * DM * 1000
                                        protB3 = f.Prot_B3 / 100 * DM * 1000
                                        protC = f.Prot_C / 100 * DM * 1000
                                End Select

                                ' The Total column is the sum of the five pools in the chosen
                                ' unit, not a separately read CP value.
                                TotProt = protA + protB1 + protB2 + protB3 + protC

                            ElseIf TypeOf workingC.Ration.Feeds(i) Is JALNENEX.Cattle_Class_Library.clsComposite Then
                                comp = CType(workingC.Ration.Feeds(i), JALNENEX.Cattle_Class_Library.clsComposite)
                                ID = comp.ID
                                Name = comp.Name
                                IsComposite = True
                                hasComposites = True
                            End If

                            ' NOTE keeps the longest ingredient name and is used only to size
                            ' column 0.
                            If Name.Length > NOTE.Length Then NOTE = Name
                            .Cells(i + 5, 0).Text = Name

                            If Not IsComposite Then
                                ' Feed values are written as preformatted strings into text-type
                                ' cells, all sharing one TextCellType instance.
                                .Cells(i + 5, 2).CellType = TextCT
                                .Cells(i + 5, 2).Text = Format(TotProt, "0.00")
                                .Cells(i + 5, 4).CellType = TextCT
                                .Cells(i + 5, 4).Text = Format(protA, "0.00")
                                .Cells(i + 5, 5).CellType = TextCT
                                .Cells(i + 5, 5).Text = Format(protB1, "0.00")
                                .Cells(i + 5, 6).CellType = TextCT
                                .Cells(i + 5, 6).Text = Format(protB2, "0.00")
                                .Cells(i + 5, 7).CellType = TextCT
                                .Cells(i + 5, 7).Text = Format(protB3, "0.00")
                                .Cells(i + 5, 8).CellType = TextCT
                                .Cells(i + 5, 8).Text = Format(protC, "0.00")
                            Else
                                ' Mixes get no per-row pool figures. Their part appears only
                                ' through the whole-ration intakes in the Total row.
                                .Cells(i + 5, 2).Text = RM.GetString("n/a_")
                                .Cells(i + 5, 4).Text = RM.GetString("n/a_")
                                .Cells(i + 5, 5).Text = RM.GetString("n/a_")
                                .Cells(i + 5, 6).Text = RM.GetString("n/a_")
                                .Cells(i + 5, 7).Text = RM.GetString("n/a_")
                                .Cells(i + 5, 8).Text = RM.GetString("n/a_")
                            End If
                        Next i
                    End If
                End If

                ' Without mixes the Total row is the last row. With mixes it sits two rows up,
                ' leaving a blank row and the note row below it.
                If Not hasComposites Then
                    lnRowTotal = NumRows - 1
                Else
                    lnRowTotal = NumRows - 3
                End If
                .Cells(lnRowTotal, 0).Text = RM.GetString("Total")

                'Show Ration Protein Pools.
                If Not IsNothing(workingC) Then

                    ' Ration totals come from the GIT intake sums, not from the rows above. Pool
                    ' intakes are divided by 1000 times the DM or CP figure, which puts them on a
                    ' scale 1000 times TotalDMFed and Total_CP_Intake, matching the ×1000 on CP in
                    ' the Amount case.
                    Select Case My.Settings.PrtPoolsTabOption
                        Case CStr(0)
                            ' For example, a Prot_A intake of 400 with TotalDMFed 10 gives
                            ' 400/(10*1000)*100 = 4 in % DM.
                            TotProt_CP = workingC.GIT.Total_CP_Intake / workingC.TotalDMFed * 100
                            TotProtA = workingC.GIT.Total_Prot_A_Intake / (workingC.TotalDMFed * 1000) * 100
                            TotProtB1 = workingC.GIT.Total_Prot_B1_Intake / (workingC.TotalDMFed * 1000) * 100
                            TotProtB2 = workingC.GIT.Total_Prot_B2_Intake / (workingC.TotalDMFed * 1000) * 100
                            TotProtB3 = workingC.GIT.Total_Prot_B3_Intake / (workingC.TotalDMFed * 1000) * 100
                            TotProtC = workingC.GIT.Total_Prot_C_Intake / (workingC.TotalDMFed * 1000) * 100
                        Case CStr(1)
                            ' The CP column is CP over itself, so it always shows 100 here, and
                            ' each pool is a share of total CP intake.
                            TotProt_CP = workingC.GIT.Total_CP_Intake / workingC.GIT.Total_CP_Intake * 100
                            TotProtA = workingC.GIT.Total_Prot_A_Intake / (workingC.GIT.Total_CP_Intake * 1000) * 100
                            TotProtB1 = workingC.GIT.Total_Prot_B1_Intake / (workingC.GIT.Total_CP_Intake * 1000) * 100
                            TotProtB2 = workingC.GIT.Total_Prot_B2_Intake / (workingC.GIT.Total_CP_Intake * 1000) * 100
                            TotProtB3 = workingC.GIT.Total_Prot_B3_Intake / (workingC.GIT.Total_CP_Intake * 1000) * 100
                            TotProtC = workingC.GIT.Total_Prot_C_Intake / (workingC.GIT.Total_CP_Intake * 1000) * 100
                        Case CStr(2)
                            ' In the Amount case pool intakes appear unscaled, and CP intake is
                            ' multiplied by 1000 to share their scale.
                            TotProt_CP = workingC.GIT.Total_CP_Intake * 1000
                            TotProtA = workingC.GIT.Total_Prot_A_Intake
                            TotProtB1 = workingC.GIT.Total_Prot_B1_Intake
                            TotProtB2 = workingC.GIT.Total_Prot_B2_Intake
                            TotProtB3 = workingC.GIT.Total_Prot_B3_Intake
                            TotProtC = workingC.GIT.Total_Prot_C_Intake
                    End Select

                    .Cells(lnRowTotal, 2).CellType = TextCT
                    .Cells(lnRowTotal, 2).Text = Format(TotProt_CP, "0.00")
                    .Cells(lnRowTotal, 4).CellType = TextCT
                    .Cells(lnRowTotal, 4).Text = Format(TotProtA, "0.00")
                    .Cells(lnRowTotal, 5).CellType = TextCT
                    .Cells(lnRowTotal, 5).Text = Format(TotProtB1, "0.00")
                    .Cells(lnRowTotal, 6).CellType = TextCT
                    .Cells(lnRowTotal, 6).Text = Format(TotProtB2, "0.00")
                    .Cells(lnRowTotal, 7).CellType = TextCT
                    .Cells(lnRowTotal, 7).Text = Format(TotProtB3, "0.00")
                    .Cells(lnRowTotal, 8).CellType = TextCT
                    .Cells(lnRowTotal, 8).Text = Format(TotProtC, "0.00")

                    ' The note spans nine columns from column 0 on the last row.
                    If hasComposites Then
                        .Cells(NumRows - 1, 0).Text = RM.GetString("NOTE:") & "  " & RM.GetString("Total values include mix contributions")
                        .Cells(NumRows - 1, 0).ColumnSpan = .Columns.Count - 1
                    End If
                End If
            Else
                ' The protected layout writes no feed data, only this message across all ten
                ' columns of row 3.
                .Cells(3, 0).Text = RM.GetString("No_Tab_w_PwdProtected_Feeds")
                .Cells(3, 0).ColumnSpan = 10
            End If

            ' Column 0 is left-aligned for names, and the numeric columns 1–8 are centred.
            For i = 0 To 8
                If i = 0 Then
                    .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Left
                Else
                    .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Center
                End If
            Next i

            For i = 0 To 8
                Select Case i
                    Case 0
                        ' Column 0 width is the longest name's character count times the font
                        ' size, so 20 characters at 8.25 gives 165. NOTE stays empty when no feed
                        ' rows are written, which gives a zero width.
                        .Columns(i).Width = CInt(NOTE.Length * fpOutputs.Font.Size)
                    ' Columns 1 and 3 hold no content and act as narrow spacers.
                    Case 1, 3
                        .Columns(i).Width = 10
                    Case 4
                        .Columns(i).Width = CInt(8 * fpOutputs.Font.Size)
                    Case Else
                        .Columns(i).Width = 1.1 * (.Columns(i).GetPreferredWidth())
                End Select

            Next i

            ' Clears the tags on every row but the last, which alone gets "Last Row". With 7 rows,
            ' that clears rows 0–5 and tags row 6.
            .Rows(0, NumRows - 2).Tag = ""
            .Rows(NumRows - 1).Tag = "Last Row"


        End With

        AppearanceFunctions.ExtendColumn(Me.fpOutputs, 999, 8, False)

    End Sub  'SetUp_Prt_Pools_Tab

End Class
