' Fills the recipe spreadsheet on the robot feeding form with one row per feed of the working
' cattle's recipe, showing snapshot and working dry-matter and as-fed amounts, recipe percentages,
' optimizer minimum and maximum limits, price and the hidden feed ID. Below the feed rows it adds
' feeds that only the snapshot ration contains, a "Click to add..." row, a totals row and a block
' of prediction rows placed at fixed offsets from TotalsRow. It shares form-level state with other
' code: TotalsRow, MaxNumDec, TotalFormatType, dlgAddRationFeed and the auto-search lists. During
' the call the grid has a 14-column layout. At the end, columns 11 down to 7, 3 and 1 are always
' removed, and 6 and 5 depending on settings, so after any call the sheet has at most seven
' columns and every later call rebuilds the layout. With no working recipe it instead lists the
' stored recipe named by RecipeName with its dry-matter percentages only.
Imports MathNet.Numerics
Imports System.Resources
Imports System.Data.OleDb
Imports DevComponents.DotNetBar
Imports System.Math
Imports System.Drawing.Drawing2D
Imports FarPoint.Win.Spread
Imports System.Text
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win
Imports FarPoint.CalcEngine

Partial Public Class frmRobot_Feeding
    Inherits Form

    ''' <summary>
    ''' Fills the recipe grid from the working and snapshot cattle. With Reformat True it rebuilds
    ''' the headers, rows, cell types, widths and column visibility; with False it only rewrites
    ''' values in the existing rows, unless an earlier call has already removed the hidden columns,
    ''' when it rebuilds as with True. TotalDMFed is the DM total used for the %AF and total cells,
    ''' and 0 means it is taken from the working cattle.
    ''' </summary>
    Public Sub Fill_Recipe_Grid(Optional ByVal TotalDMFed As Single = 0, Optional ByVal Reformat As Boolean = False)
        ' Key shared by Farm, the recipe's Feeds collection, OptFCs and the ration lookups; each
        ' row also keeps it in column 13 while column 0 shows a shortened name.
        Dim feedid As String
        ' ft holds the feed category (Forage, MinVit, Conc or Composite), which selects the
        ' decimal-format setting held in formatstr.
        Dim ft, formatstr As String
        ' Points at one of the form's shared DecimalNCell types and is reused for every amount and
        ' limit cell of the current row.
        Dim formatcell As NumberCellType
        Dim defaultTextCellType As TextCellType = New TextCellType()
        ' Set to the index of the last prediction row and used as the start of the locked padding
        ' rows added when rebuilding.
        Dim LastRowIdx As Integer = -1
        Dim minOfMinsR As New List(Of Single)
        Dim maxOfMaxsR As New List(Of Single)
        Dim GeneralCellTypeDefault As New GeneralCellType
        ' ThreeState False keeps the include checkbox to two values, matching the Boolean Selected
        ' flag written into it.
        Dim CheckBoxCellTypeDefault As New CheckBoxCellType
        CheckBoxCellTypeDefault.ThreeState = False
        ' Index of the last row written so far. It runs through recipe rows, then rows for feeds
        ' only in the snapshot, and is then used to find the totals row two rows further down.
        Dim LastRow As Integer = -1
        ' Longest label seen in column 0, used at the end to size that column. It starts as the
        ' header text, so the column is never narrower than the "Feed" heading.
        Dim CurString As String = RM.GetString("Feed")

        ' Pairs with ResumeLayout near the end so the many cell, row and column changes are laid
        ' out once instead of after each change.
        fpRecipe.SuspendLayout()
        ' Values are written by the 14-column layout, which the removals at the end of each call
        ' shrink.
        If fpRecipe.Sheets(0).ColumnCount < 14 Then Reformat = True
        ' Zero means "not supplied". If workingC is Nothing, reading its property throws, the
        ' exception is caught and the total stays 0.
        If TotalDMFed = 0 Then
            Try
                TotalDMFed = workingC.TotalDMFed
            Catch E2 As Exception
                TotalDMFed = 0
            End Try
        End If
        ' Every unqualified member below refers to sheet 0 of fpRecipe.
        With fpRecipe.Sheets(0)
            ' Layout pass: headers, spans, visibility defaults and alignment. The value pass below
            ' runs whether or not this block runs.
            If Reformat Then
                .GrayAreaBackColor = Color.White

                ' Blank auto text means header cells show only the text assigned explicitly below,
                ' not letters or numbers.
                .ColumnHeader.AutoText = HeaderAutoText.Blank

                .ColumnHeader.DefaultStyle.Renderer = ecr

                ' Column layout while filling: 0 feed name, 1 snapshot DM, 2 working DM, 3
                ' snapshot AF, 4 working AF, 5 %DM, 6 %AF, 7 include checkbox, 8 and 9 DM min and
                ' max, 10 and 11 AF min and max, 12 cost, 13 feed ID.
                .Columns.Count = 14

                ' A second header row lets the min and max labels sit under one group heading that
                ' spans two columns.
                .ColumnHeader.Rows.Count = 2

                .RowHeader.AutoText = HeaderAutoText.Blank
                ' The row header is hidden here, but its alignment and width are still set so they
                ' apply if it is shown.
                .RowHeader.Visible = False
                .RowHeader.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
                .RowHeader.Columns(0).VerticalAlignment = CellVerticalAlignment.Center

                .ColumnHeader.Cells(0, 0).Text = RM.GetString("Feed")
                .ColumnHeader.Cells(0, 0).RowSpan = .ColumnHeader.Rows.Count 'Feed name

                ' The snapshot DM column header is a button cell type rather than text.
                .ColumnHeader.Cells(0, 1).CellType = btnSnapToWrk_DM
                .ColumnHeader.Cells(0, 1).RowSpan = .ColumnHeader.Rows.Count

                If My.Settings.Metric Then
                    .ColumnHeader.Cells(0, 2).Text = RM.GetString("kg/day") & " (" & RM.GetString("DM") & ")"
                Else
                    .ColumnHeader.Cells(0, 2).Text = RM.GetString("lbs/day") & " (" & RM.GetString("DM") & ")"
                End If
                .ColumnHeader.Cells(0, 2).RowSpan = .ColumnHeader.Rows.Count 'Add total DM

                If My.Settings.Metric Then
                    .ColumnHeader.Cells(0, 4).Text = RM.GetString("kg/day") & " (" & RM.GetString("AF") & ")"
                Else
                    .ColumnHeader.Cells(0, 4).Text = RM.GetString("lbs/day") & " (" & RM.GetString("AF") & ")"
                End If
                .ColumnHeader.Cells(0, 4).RowSpan = .ColumnHeader.Rows.Count  'Add total AF

                ' The literal span of 2 matches the two header rows set above.
                .ColumnHeader.Cells(0, 5).Text = "%" & RM.GetString("DM")
                .ColumnHeader.Cells(0, 5).RowSpan = 2   'Per DM

                ' Visibility of the percentage columns is set here and again in the final
                ' visibility pass, both from the same settings.
                If My.Settings.Show_Recipes_Per_DM Then
                    .Columns(5).Visible = True
                Else
                    .Columns(5).Visible = False
                End If

                .ColumnHeader.Cells(0, 6).Text = "%" & RM.GetString("AF")
                .ColumnHeader.Cells(0, 6).RowSpan = 2    'Per AF

                If My.Settings.Show_Recipes_Per_AF Then
                    .Columns(6).Visible = True
                Else
                    .Columns(6).Visible = False
                End If

                ' The include column has no header text and spans both header rows.
                .ColumnHeader.Cells(0, 7).ColumnSpan = 1   'Include in next build of recipe
                .ColumnHeader.Cells(0, 7).RowSpan = 2

                If My.Settings.Metric Then
                    .ColumnHeader.Cells(0, 8).Text = RM.GetString("kg/day") & " (" & RM.GetString("DM") & ")"
                Else
                    .ColumnHeader.Cells(0, 8).Text = RM.GetString("lbs/day") & " (" & RM.GetString("DM") & ")"
                End If
                ' The DM group heading spans columns 8 and 9. The second header row labels them
                ' Min and Max; the AF pair at 10 and 11 uses the same pattern.
                .ColumnHeader.Cells(0, 8).ColumnSpan = 2 'Min/max for dm and af (af may later not be exposed for change)

                .ColumnHeader.Cells(1, 8).Text = RM.GetString("Min")
                .ColumnHeader.Cells(1, 9).Text = RM.GetString("Max")

                If My.Settings.Metric Then
                    .ColumnHeader.Cells(0, 10).Text = RM.GetString("kg/day") & " (" & RM.GetString("AF") & ")"
                Else
                    .ColumnHeader.Cells(0, 10).Text = RM.GetString("lbs/day") & " (" & RM.GetString("AF") & ")"
                End If
                .ColumnHeader.Cells(0, 10).ColumnSpan = 2 'Min/max for dm and af (af may later not be exposed for change)

                .ColumnHeader.Cells(1, 10).Text = RM.GetString("Min")
                .ColumnHeader.Cells(1, 11).Text = RM.GetString("Max")

                ' The cost heading shows the per-tonne or per-ton unit according to the metric
                ' setting, together with the currency setting.
                If My.Settings.Metric Then
                    .ColumnHeader.Cells(0, 12).Text = RM.GetString("Cost") & " (" & My.Settings.CurrencyUnits & RM.GetString("/MT") & ")"
                Else
                    .ColumnHeader.Cells(0, 12).Text = RM.GetString("Cost") & " (" & My.Settings.CurrencyUnits & RM.GetString("/Ton") & ")"
                End If

                .ColumnHeader.Cells(0, 12).RowSpan = 3
                .ColumnHeader.Cells(1, 12).VerticalAlignment = CellVerticalAlignment.Center

                .ColumnHeader.Cells(0, 13).Text = RM.GetString("Feed-ID")

                If My.Settings.Recipes_Show_Opt_FCs_DM Or My.Settings.Recipes_Show_Opt_FCs_AF Then
                    .ColumnHeader.Cells(0, 13).RowSpan = 3
                Else
                    .ColumnHeader.Cells(0, 13).RowSpan = 2
                End If

                ' Column 13 carries the full feed ID for lookups and stays hidden and fixed in
                ' width.
                .Columns(13).Visible = False
                .Columns(13).Resizable = False

                .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
                .RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
                .SheetCornerStyle.BackColor = Color.WhiteSmoke

                ' Clears all feed rows. During a rebuild, rows are then added one per feed as the
                ' loop reaches them.
                .Rows.Count = 0

                .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left
                .Columns(1).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(2).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(3).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(4).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(5).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(6).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(7).HorizontalAlignment = CellHorizontalAlignment.Right
                .Columns(8).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(9).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(10).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(11).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(12).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(13).HorizontalAlignment = CellHorizontalAlignment.Center
            End If

            ' Alternating colours are set here, but the loop at the end of the method assigns a
            ' colour to every row explicitly.
            If Reformat Then
                .Rows.Count = 0

                fpRecipe.Sheets(0).AlternatingRows.Count = 2

                fpRecipe.Sheets(0).AlternatingRows(0).BackColor = My.Settings.OddRowColor
                fpRecipe.Sheets(0).AlternatingRows(1).BackColor = My.Settings.EvenRowColor
            End If


            ' Brackets are needed because Of is a Visual Basic keyword. The variable holds the
            ' optimizer constraint of the current feed.
            Dim [of] As JALNENEX.Cattle_Class_Library.OptimizerFeedConstraint
            Dim MinVal, MaxVal, DMPct, AF_minval, AF_maxval, PricePerTon As Single

            ' Full grid only when there is a working cattle object with a recipe; otherwise the
            ' stored-recipe view in the Else branch is built.
            If Not IsNothing(workingC) AndAlso Not IsNothing(workingC.Ration.Recipe) Then

                If Reformat Then
                    ' Sets first widths from preferred widths before any rows exist, locks the
                    ' snapshot and percentage columns (1, 3, 5 and 6) and shows only columns 0 and
                    ' 5 for now. The final widths and visibility are set after the data is
                    ' written.
                    For j = 0 To 11
                        If j = 0 OrElse j = 7 Then
                            .Columns(j).Width = 1.0 * .Columns(j).GetPreferredWidth
                        Else
                            .Columns(j).Width = 1.4 * .Columns(j).GetPreferredWidth
                        End If
                        Select Case j
                            Case 1, 3, 5, 6, 13
                                .Columns(j).Locked = True
                            Case Else
                                .Columns(j).Locked = False
                        End Select
                        If j = 0 OrElse j = 5 Then .Columns(j).Visible = True Else .Columns(j).Visible = False
                    Next j
                End If
                ' Form-level maximum of decimal places used by any row. It picks the number format
                ' of the totals row, so it must start at 0 on every call.
                MaxNumDec = 0

                ' Row k is recipe feed k. When not rebuilding, the existing rows must already be
                ' in the same order and number, since values are written by index only.
                For k = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                    LastRow = k
                    feedid = workingC.Ration.Recipe.FeedID(k)
                    ' The category comes from substrings of FeedType: "Forage" gives Forage,
                    ' "Min/Vit" or "Additive" gives MinVit, anything else gives Conc, and
                    ' composites are always Composite. For example, a FeedType containing
                    ' "Additive" is formatted like a mineral/vitamin feed.
                    If Not Farm(feedid).IsComposite Then
                        ft = Farm(feedid).FeedType
                        If ft.Contains("Forage") Then
                            ft = "Forage"
                        ElseIf ft.Contains("Min/Vit") Then
                            ft = "MinVit"
                        ElseIf ft.Contains("Additive") Then
                            ft = "MinVit"
                        Else
                            ft = "Conc"
                        End If
                    Else
                        ft = "Composite"
                    End If
                    Dim ActualFeed As JALNENEX.Cattle_Class_Library.clsFeed
                    Dim ActualComposite As JALNENEX.Cattle_Class_Library.clsComposite

                    ' The recipe entry is cast to the composite or the single-feed class according
                    ' to the category, and only its WorkingPrice is read.
                    If ft = "Composite" Then
                        ActualComposite = CType(workingC.Ration.Recipe.Feeds(feedid), JALNENEX.Cattle_Class_Library.clsComposite)
                        PricePerTon = ActualComposite.WorkingPrice
                    Else
                        ActualFeed = CType(workingC.Ration.Recipe.Feeds(feedid), JALNENEX.Cattle_Class_Library.clsFeed)
                        PricePerTon = ActualFeed.WorkingPrice
                    End If
                    ' Only a rebuild adds a row. In update mode row k is assumed to exist from the
                    ' previous layout.
                    If Reformat Then fpRecipe.Sheets(0).Rows.Count += 1

                    ' Names longer than Recipes_Grid_Max_Feed_Length are cut to that length. For
                    ' example, with a limit of 10, a 15-character name shows its first 10
                    ' characters.
                    If mod_Main.GetSimplestFeedID(feedid).Length <= My.Settings.Recipes_Grid_Max_Feed_Length Then
                        .Cells(k, 0).Value = mod_Main.GetSimplestFeedID(feedid)
                        ' Tracks the longest name shown so the column 0 width fits it.
                        If mod_Main.GetSimplestFeedID(feedid).Length > CurString.Length Then
                            CurString = mod_Main.GetSimplestFeedID(feedid)
                        End If
                    Else
                        .Cells(k, 0).Value = mod_Main.GetSimplestFeedID(feedid).Substring(0, My.Settings.Recipes_Grid_Max_Feed_Length)
                        ' A truncated name is recorded only while CurString is still shorter than
                        ' the limit, so truncated names never raise it beyond the limit.
                        If CurString.Length < My.Settings.Recipes_Grid_Max_Feed_Length Then
                            CurString = mod_Main.GetSimplestFeedID(feedid).Substring(0, My.Settings.Recipes_Grid_Max_Feed_Length)
                        End If
                    End If


                    'NOW Set numbers in all cells after row name or include cell

                    Select Case ft
                        Case "Forage"
                            formatstr = My.Settings.ForagesDecimalStr
                        Case "Conc"
                            formatstr = My.Settings.ConcDecimalStr
                        Case "MinVit"
                            formatstr = My.Settings.MinVitDecimalStr
                        Case "Composite"
                            formatstr = My.Settings.CompositesDecimalStr
                        Case Else
                            formatstr = My.Settings.MinVitDecimalStr
                    End Select

                    ' Maps the format string to a cell type, and any unlisted string falls back to
                    ' six decimals. MaxNumDec only rises. For example, one forage row with "0.0"
                    ' and one concentrate row with "0.000" leave it at 3, so the totals use
                    ' Decimal3Cell.
                    Select Case formatstr
                        Case "0"
                            formatcell = Decimal0Cell
                        Case "0.0"
                            formatcell = Decimal1Cell
                            If MaxNumDec < 1 Then MaxNumDec = 1
                        Case "0.00"
                            formatcell = Decimal2Cell
                            If MaxNumDec < 2 Then MaxNumDec = 2
                        Case "0.000"
                            formatcell = Decimal3Cell
                            If MaxNumDec < 3 Then MaxNumDec = 3
                        Case "0.0000"
                            formatcell = Decimal4Cell
                            If MaxNumDec < 4 Then MaxNumDec = 4
                        Case "0.00000"
                            formatcell = Decimal5Cell
                            If MaxNumDec < 5 Then MaxNumDec = 5
                        Case Else
                            formatcell = Decimal6Cell
                            If MaxNumDec < 6 Then MaxNumDec = 6
                    End Select

                    ' Amount and limit cells follow the feed's own format, percentage cells always
                    ' use 3 decimals, and price cells use 2.
                    .Cells(k, 2).CellType = formatcell
                    .Cells(k, 4).CellType = formatcell
                    .Cells(k, 5).CellType = Decimal3Cell
                    .Cells(k, 6).CellType = Decimal3Cell
                    .Cells(k, 7).CellType = CheckBoxCellTypeDefault
                    .Cells(k, 8).CellType = formatcell
                    .Cells(k, 9).CellType = formatcell
                    .Cells(k, 10).CellType = formatcell
                    .Cells(k, 11).CellType = formatcell
                    .Cells(k, 12).CellType = Decimal2Cell

                    ' The optimizer constraint supplies the DM-basis MinVal and MaxVal and the
                    ' Selected flag shown in the include column.
                    [of] = workingC.OptFCs(feedid)
                    MinVal = [of].MinVal
                    MaxVal = [of].MaxVal

                    'DM pct
                    If Not Farm(feedid).IsComposite Then
                        DMPct = FarmDB_Get_Singleton_Feed(Farm(feedid), Nothing).DM
                    Else
                        DMPct = FarmDB_Get_Composite(Farm(feedid), Nothing).DM
                    End If

                    ' DM limits are converted to as-fed by dividing by the DM fraction. For
                    ' example, MinVal 2 with DMPct 40 gives 2 / 0.4 = 5. With Single arithmetic a
                    ' DMPct of 0 yields an infinite value rather than an exception.
                    AF_minval = MinVal / (DMPct / 100)
                    AF_maxval = MaxVal / (DMPct / 100)

                    'Include in Snapshot Build
                    If snapshotC.Ration.ContainsFeedID(feedid) Then
                        .Cells(k, 1).CellType = formatcell
                        .Cells(k, 1).Value = DisplayWeight(snapshotC.Ration.DMFed(feedid))
                        .Cells(k, 1).Locked = True
                    Else
                        .Cells(k, 1).CellType = defaultTextCellType
                        .Cells(k, 1).Text = "N/A"
                        .Cells(k, 1).Locked = True
                    End If

                    'Include in New Build
                    .Cells(k, 2).Value = DisplayWeight(workingC.Ration.DMFed(feedid))
                    .Cells(k, 2).Locked = False

                    'Include in Snapshot Build
                    If snapshotC.Ration.ContainsFeedID(feedid) Then
                        .Cells(k, 3).CellType = formatcell
                        .Cells(k, 3).Value = DisplayWeight(snapshotC.Ration.AsFed(feedid))
                        .Cells(k, 3).Locked = True
                    Else
                        .Cells(k, 3).CellType = defaultTextCellType
                        .Cells(k, 3).Text = "N/A"
                        .Cells(k, 3).Locked = True
                    End If

                    'Include in New Build
                    .Cells(k, 4).Value = DisplayWeight(workingC.Ration.AsFed(feedid))
                    .Cells(k, 4).Locked = False

                    'Calculate pct DM and %AF of current feed
                    .Cells(k, 5).Value = workingC.Ration.Recipe.perDM(k)
                    .Cells(k, 5).Locked = True
                    .Cells(k, 6).Value = workingC.Ration.Recipe.Get_perAF(k, TotalDMFed)
                    .Cells(k, 6).Locked = True


                    .Cells(k, 7).HorizontalAlignment = CellHorizontalAlignment.Center
                    ' The checkbox shows whether the optimizer constraint is selected and stays
                    ' editable for recipe rows.
                    .Cells(k, 7).Value = [of].Selected
                    .Cells(k, 7).Locked = False

                    'MinVal in DM form
                    .Cells(k, 8).Value = DisplayWeight(MinVal)
                    .Cells(k, 8).Locked = False

                    'MaxVal in DM form
                    .Cells(k, 9).Value = DisplayWeight(MaxVal)
                    .Cells(k, 9).Locked = False

                    'MinVal in AF form
                    .Cells(k, 10).Value = DisplayWeight(AF_minval)
                    .Cells(k, 10).Locked = False

                    'MaxVal in AF form
                    .Cells(k, 11).Value = DisplayWeight(AF_maxval)
                    .Cells(k, 11).Locked = False

                    'PricePerTon cell
                    .Cells(k, 12).Value = DisplayPerTon(PricePerTon)
                    .Cells(k, 12).Locked = False

                    'Set actual numeric FeedID as next column text (but NOT show)
                    .Cells(k, 13).Value = feedid

                    'Set color of composite to highlight nonpart of farm information
                    If ft = "Composite" Then
                        If Not Feed_Password_Present(Farm(feedid).PWD) Then
                            .Cells(k, 0).ForeColor = Color.DarkRed
                        ElseIf Farm(feedid).Source <> My.Settings.UserID And Farm(feedid).Source = "AFGRI" Then
                            .Cells(k, 0).ForeColor = Color.DarkRed
                        ElseIf Not Farm(feedid).Display_Formula Then
                            .Cells(k, 0).ForeColor = Color.DarkRed
                        ElseIf Farm(feedid).Source <> My.Settings.UserID Then
                            .Cells(k, 0).ForeColor = Color.DarkGreen
                        Else
                            .Cells(k, 0).ForeColor = Color.Blue
                        End If
                    Else
                        .Cells(k, 0).ForeColor = Color.Black
                    End If
                    .RowHeader.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Rows(k).VerticalAlignment = CellVerticalAlignment.General
                    ' An empty Tag marks an ordinary row; the "Auto Search" and "Last Row" tags
                    ' mark special rows.
                    .Rows(k).Tag = ""

                    'Done spreadsheet construction for this column

                Next k

                'Set up entries that were taken out of recipe build and do not have a current entry in recipe as number
                If My.Settings.Recipes_Show_Snapshot_Columns Then
                    For j = 0 To snapshotC.Ration.Recipe.Feeds.Count - 1
                        feedid = snapshotC.Ration.Recipe.FeedID(j)

                        ' LastRow continues from the last recipe row, so these rows follow
                        ' directly after it.
                        If Not workingC.Ration.ContainsFeedID(feedid) Then
                            LastRow += 1
                            If Farm(feedid).IsComposite = False Then
                                ft = Farm(feedid).FeedType
                                If ft.Contains("Forage") Then
                                    ft = "Forage"
                                ElseIf ft.Contains("Min/Vit") Then
                                    ft = "MinVit"
                                ElseIf ft.Contains("Additive") Then
                                    ft = "MinVit"
                                Else
                                    ft = "Conc"
                                End If
                            Else
                                ft = "Composite"
                            End If

                            ' In update mode no row is added and only the name in the existing row
                            ' at this index is refreshed.
                            If Reformat Then fpRecipe.Sheets(0).Rows.Count += 1
                            'Add formatting and information to fields
                            .Cells(LastRow, 0).Value = mod_Main.GetSimplestFeedID(feedid)
                            .Cells(LastRow, 0).ForeColor = Color.DeepPink
                            .Cells(LastRow, 0).Locked = True
                            If mod_Main.GetSimplestFeedID(feedid).Length > CurString.Length Then CurString = mod_Main.GetSimplestFeedID(feedid)

                            ' Cell types and values of these rows are written only during a
                            ' rebuild. The category-to-format mapping repeats the one used for
                            ' recipe rows and can also raise MaxNumDec.
                            If Reformat Then
                                Select Case ft
                                    Case "Forage"
                                        formatstr = My.Settings.ForagesDecimalStr
                                    Case "Conc"
                                        formatstr = My.Settings.ConcDecimalStr
                                    Case "MinVit"
                                        formatstr = My.Settings.MinVitDecimalStr
                                    Case "Composite"
                                        formatstr = My.Settings.CompositesDecimalStr
                                    Case Else
                                        formatstr = My.Settings.MinVitDecimalStr
                                End Select

                                Select Case formatstr
                                    Case "0"
                                        formatcell = Decimal0Cell
                                    Case "0.0"
                                        formatcell = Decimal1Cell
                                        If MaxNumDec < 1 Then MaxNumDec = 1
                                    Case "0.00"
                                        formatcell = Decimal2Cell
                                        If MaxNumDec < 2 Then MaxNumDec = 2
                                    Case "0.000"
                                        formatcell = Decimal3Cell
                                        If MaxNumDec < 3 Then MaxNumDec = 3
                                    Case "0.0000"
                                        formatcell = Decimal4Cell
                                        If MaxNumDec < 4 Then MaxNumDec = 4
                                    Case "0.00000"
                                        formatcell = Decimal5Cell
                                        If MaxNumDec < 5 Then MaxNumDec = 5
                                    Case Else
                                        formatcell = Decimal6Cell
                                        If MaxNumDec < 6 Then MaxNumDec = 6
                                End Select

                                ' Walks columns 1 to 12. Snapshot amounts go in 1 and 3, a locked
                                ' unchecked box goes in 7, and every other column shows locked
                                ' "N/A". The feed ID cell and row tag are rewritten on each pass
                                ' with the same values.
                                For z = 1 To 12
                                    Select Case z
                                        Case 1, 3
                                            'Include in Snapshot Build
                                            If z = 1 Then
                                                .Cells(LastRow, 1).CellType = formatcell
                                                .Cells(LastRow, 1).Value = DisplayWeight(snapshotC.Ration.DMFed(feedid))
                                                .Cells(LastRow, 1).Locked = True
                                            Else
                                                .Cells(LastRow, 3).CellType = formatcell
                                                .Cells(LastRow, 3).Value = DisplayWeight(snapshotC.Ration.AsFed(feedid))
                                                .Cells(LastRow, 3).Locked = True
                                            End If
                                        Case 2, 4
                                            'Blanked out information in table
                                            .Cells(LastRow, z).CellType = defaultTextCellType
                                            .Cells(LastRow, z).Text = "N/A"
                                            .Cells(LastRow, z).Locked = True
                                        Case 7
                                            'Checked for optimization fc include
                                            .Cells(LastRow, z).HorizontalAlignment = CellHorizontalAlignment.Center
                                            .Cells(LastRow, z).CellType = CheckBoxCellTypeDefault
                                            .Cells(LastRow, z).Value = False ' Initialize all rows with no feeds selected in optimization 
                                            .Cells(LastRow, z).Locked = True
                                        Case Else
                                            .Cells(LastRow, z).CellType = defaultTextCellType
                                            .Cells(LastRow, z).Text = "N/A"
                                            .Cells(LastRow, z).Locked = True
                                    End Select

                                    .Cells(LastRow, 13).Value = "N/A"
                                    .Cells(LastRow, 13).Locked = True

                                    .Rows(LastRow).Tag = ""

                                Next z
                            End If
                        End If
                    Next j
                End If

                ' The totals row uses the widest decimal format found among the rows processed
                ' above.
                If Reformat Then
                    Select Case MaxNumDec
                        Case 0
                            TotalFormatType = Decimal0Cell
                        Case 1
                            TotalFormatType = Decimal1Cell
                        Case 2
                            TotalFormatType = Decimal2Cell
                        Case 3
                            TotalFormatType = Decimal3Cell
                        Case 4
                            TotalFormatType = Decimal4Cell
                        Case 5
                            TotalFormatType = Decimal5Cell
                        Case Else
                            TotalFormatType = Decimal6Cell
                    End Select

                    ' Adds two rows: the "Click to add..." prompt, then the totals row.
                    fpRecipe.Sheets(0).Rows.Count += 2

                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 2, 0).CellType = defaultTextCellType
                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 2, 0).Text = RM.GetString("Click to add...")
                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 2, 0).HorizontalAlignment = CellHorizontalAlignment.Right
                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 2, 0).VerticalAlignment = CellVerticalAlignment.Bottom
                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 2, 0).Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Italic)
                    ' The "Auto Search" tag identifies the prompt row.
                    fpRecipe.Sheets(0).Rows(fpRecipe.Sheets(0).Rows.Count - 2).Tag = "Auto Search"
                    fpRecipe.Sheets(0).Rows(fpRecipe.Sheets(0).Rows.Count - 2).Locked = True
                    ' Initialize Total Row
                    'Add in total row at bottom of recipe section
                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 1).CellType = TotalFormatType
                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 2).CellType = TotalFormatType
                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 3).CellType = TotalFormatType
                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 4).CellType = TotalFormatType
                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 5).CellType = Decimal3Cell
                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 6).CellType = Decimal3Cell
                    ' CurString also considers the "Total" label so column 0 fits it.
                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 0).Value = RM.GetString("Total")
                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 0).Locked = True

                    If RM.GetString("Total").Length > CurString.Length Then
                        CurString = RM.GetString("Total")
                    End If

                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 1).Locked = True
                    ' In the totals row the working DM, working AF and percentage cells are given
                    ' Locked False, while the snapshot cells stay locked.
                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 2).Locked = False
                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 3).Locked = True
                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 4).Locked = False
                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 5).Locked = False
                    fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 6).Locked = False
                    fpRecipe.Sheets(0).Rows(fpRecipe.Sheets(0).Rows.Count - 1).Locked = True
                    fpRecipe.Sheets(0).Rows(fpRecipe.Sheets(0).Rows.Count - 1).Tag = ""
                End If

                'Now set the sums in the fields which display along the bottom format that change with recipe build changes
                LastRow += 2

                ' Snapshot totals use the snapshot's own DM total, while working totals use the
                ' TotalDMFed chosen at the start of the call.
                .Cells(LastRow, 1).Value = DisplayWeight(snapshotC.TotalDMFed)
                .Cells(LastRow, 2).Value = DisplayWeight(TotalDMFed)
                .Cells(LastRow, 2).Locked = False
                .Cells(LastRow, 3).Value = DisplayWeight(snapshotC.Ration.Recipe.Get_TotalAsFed(snapshotC.TotalDMFed))
                .Cells(LastRow, 4).Value = DisplayWeight(workingC.Ration.Recipe.Get_TotalAsFed(TotalDMFed))
                .Cells(LastRow, 4).Locked = False
                ' Percentage totals are always written as 100 rather than summed from the rows.
                .Cells(LastRow, 5).Value = 100
                .Cells(LastRow, 6).Value = 100

                ' TotalsRow is a form field, and every later row here is addressed as an offset
                ' from it, including when rows are hidden at the end.
                TotalsRow = LastRow

                ' Nine rows follow the totals row: TotalsRow+1 to TotalsRow+9.
                If Reformat Then fpRecipe.Sheets(0).Rows.Count += 9

                ' Skip a row
                LastRow += 1

                Dim col_amt_1, col_amt_2, TotalDMIPct, NRCDMIPct As Integer
                col_amt_1 = -1
                col_amt_2 = -1
                ' Prediction rows reuse one pair of amount columns: DM columns 1 and 2 when DM
                ' amounts are shown, otherwise AF columns 3 and 4. col_amt_1 gets the snapshot
                ' value and col_amt_2 the working value.
                If My.Settings.Show_Recipes_Amt_DM Then
                    col_amt_1 = 1
                    col_amt_2 = 2
                Else
                    col_amt_1 = 3
                    col_amt_2 = 4
                End If

                ' Fixed offsets from the totals row: +1 blank, +2 predicted DMI, +3
                ' inputted/predicted DMI percentage, +4 second predicted DMI, +5 locked spacer, +6
                ' to +9 rows hidden at the end.
                TotalDMIPct = TotalsRow + 2
                NRCDMIPct = TotalsRow + 3
                Dim TotalDMINRC As Integer = TotalsRow + 4
                Dim HiddenRow1 As Integer = TotalsRow + 6
                Dim HiddenRow2 As Integer = TotalsRow + 7
                Dim HiddenRow3 As Integer = TotalsRow + 8
                Dim HiddenRow4 As Integer = TotalsRow + 9

                ' The LastRow increments in this block do not choose any row; LastRow is reset
                ' from TotalsRow just below.
                If Reformat Then
                    .Rows(LastRow).Locked = True
                    LastRow += 1
                    .Cells(TotalDMIPct, col_amt_2).CellType = TotalFormatType
                    .Cells(TotalDMIPct, 0).Locked = True
                    .Cells(TotalDMIPct, col_amt_2).Locked = True
                    LastRow += 1
                    .Cells(NRCDMIPct, col_amt_2).CellType = Decimal2Cell
                    ' The later assignment is the one that takes effect, so the cell stays text
                    ' until a percentage is computed and Decimal3Cell is set below.
                    .Cells(NRCDMIPct, col_amt_2).CellType = New TextCellType()
                    .Cells(NRCDMIPct, 0).Locked = True
                    .Cells(NRCDMIPct, col_amt_2).Locked = True
                    LastRow += 1
                    .Cells(TotalDMINRC, 0).Locked = True
                    .Cells(TotalDMINRC, col_amt_2).CellType = TotalFormatType
                    .Cells(TotalDMINRC, col_amt_2).Locked = True
                End If

                LastRow = TotalsRow
                LastRow += 2

                ' The label of the predicted DMI row depends on whether the animal type is
                ' "Lactating Dairy Cow".
                If (Not (workingC Is Nothing)) Then
                    If workingC.AnimalType = "Lactating Dairy Cow" Then
                        .Cells(TotalDMIPct, 0).Value = RM.GetString("Predicted DMI (CNCPS)")
                        If RM.GetString("Predicted DMI (CNCPS)").Length > CurString.Length Then
                            CurString = RM.GetString("Predicted DMI (CNCPS)")
                        End If
                    Else
                        .Cells(TotalDMIPct, 0).Value = RM.GetString("Predicted DMI")
                        If RM.GetString("Predicted DMI").Length > CurString.Length Then
                            CurString = RM.GetString("Predicted DMI")
                        End If
                    End If
                End If
                ' The snapshot predicted DMI goes in the snapshot column and the working value in
                ' the working column; the whole row is locked.
                .Cells(TotalDMIPct, col_amt_1).CellType = Decimal3Cell
                .Cells(TotalDMIPct, col_amt_1).Value = DisplayWeight(snapshotC.PredDMI)
                .Rows(TotalDMIPct).Locked = True
                .Cells(TotalDMIPct, col_amt_2).Value = DisplayWeight(workingC.PredDMI)
                .Rows(TotalDMIPct).Locked = True

                'Inputted/Predicted DMI Line
                LastRow += 1
                .Cells(NRCDMIPct, 0).Value = RM.GetString("Inputted/Predicted DMI") & " " & RM.GetString("(%)")
                If RM.GetString("Inputted/Predicted DMI").Length > CurString.Length Then
                    CurString = RM.GetString("Inputted/Predicted DMI")
                End If
                .Rows(NRCDMIPct).Locked = True
                Dim ialler_nrc_dmi_pct_old As Single
                Dim nrc_dmi_pct_latest As Single
                ' -999 means "not computed". Any negative value is shown as "N/A" below.
                ialler_nrc_dmi_pct_old = -999
                nrc_dmi_pct_latest = -999
                ' Percentage = TotalDMFed / predicted DMI x 100, using PredDMI_NRC for dairy cows
                ' when Pred_DMI_Equation is "NRC" and PredDMI otherwise. For example, 22 fed
                ' against 20 predicted gives 110. The snapshot value is computed only when the
                ' working prediction is above 0.
                If (Not (workingC Is Nothing)) Then
                    If workingC.AnimalType = "Lactating Dairy Cow" Then

                        If My.Settings.Pred_DMI_Equation = "NRC" Then
                            If workingC.PredDMI_NRC > 0 Then
                                ialler_nrc_dmi_pct_old = (workingC.TotalDMFed / workingC.PredDMI_NRC) * 100.0
                                If snapshotC.PredDMI_NRC > 0 Then nrc_dmi_pct_latest = (snapshotC.TotalDMFed / snapshotC.PredDMI_NRC) * 100.0
                            End If
                        Else
                            If workingC.PredDMI > 0 Then
                                ialler_nrc_dmi_pct_old = (workingC.TotalDMFed / workingC.PredDMI) * 100.0
                                If snapshotC.PredDMI > 0 Then nrc_dmi_pct_latest = (snapshotC.TotalDMFed / snapshotC.PredDMI) * 100.0
                            End If
                        End If
                    Else
                        If workingC.PredDMI > 0 Then
                            ialler_nrc_dmi_pct_old = (workingC.TotalDMFed / workingC.PredDMI) * 100.0
                            If snapshotC.PredDMI > 0 Then nrc_dmi_pct_latest = (snapshotC.TotalDMFed / snapshotC.PredDMI) * 100.0
                        End If
                    End If
                End If

                ' The value computed from workingC goes in the working column, col_amt_2, and the
                ' snapshot value in col_amt_1.
                If ialler_nrc_dmi_pct_old >= 0 Then
                    .Cells(NRCDMIPct, col_amt_2).CellType = Decimal3Cell
                    .Cells(NRCDMIPct, col_amt_2).Value = ialler_nrc_dmi_pct_old
                Else
                    .Cells(NRCDMIPct, col_amt_2).Value = RM.GetString("N/A")
                End If
                If nrc_dmi_pct_latest >= 0 Then
                    .Cells(NRCDMIPct, col_amt_1).CellType = Decimal3Cell
                    .Cells(NRCDMIPct, col_amt_1).Value = nrc_dmi_pct_latest
                Else
                    .Cells(NRCDMIPct, col_amt_1).Value = RM.GetString("N/A")
                End If


                'PredDMINRC Line
                LastRow += 1
                ' This row always holds the PredDMI_NRC values, and its visibility follows the
                ' animal type.
                .Cells(TotalDMINRC, 0).Value = RM.GetString("Predicted DMI (NRC)")
                If RM.GetString("Predicted DMI (NRC)").Length > CurString.Length Then
                    CurString = RM.GetString("Predicted DMI (NRC)")
                End If
                .Cells(TotalDMINRC, col_amt_1).CellType = Decimal3Cell
                .Cells(TotalDMINRC, col_amt_1).Value = DisplayWeight(snapshotC.PredDMI_NRC)
                .Rows(TotalDMINRC).Locked = True
                .Cells(TotalDMINRC, col_amt_2).CellType = Decimal3Cell
                .Cells(TotalDMINRC, col_amt_2).Value = DisplayWeight(workingC.PredDMI_NRC)
                .Rows(TotalDMINRC).Locked = True
                ' The row is shown only for lactating dairy cows, but the prediction rows are all
                ' hidden again near the end of the method.
                If (Not (workingC Is Nothing)) Then
                    If workingC.AnimalType = "Lactating Dairy Cow" Then
                        .Rows(TotalDMINRC).Visible = True
                    Else
                        .Rows(TotalDMINRC).Visible = False
                    End If
                Else
                    .Rows(TotalDMINRC).Visible = False
                End If


                LastRow += 1

                ' TotalsRow+5 is the locked spacer row that stays visible between the totals and
                ' the padding.
                .Rows(TotalsRow + 5).Locked = True

                ' After the increments above, LastRow is TotalsRow+6, so the "Last Row" tag lands
                ' on the first of the hidden rows.
                LastRow += 1
                .Rows(LastRow).Tag = "Last Row"

                ' During a rebuild this is TotalsRow+9, the last prediction row.
                LastRowIdx = .Rows.Count - 1

                ' Final column visibility: snapshot columns 1 and 3 appear only with
                ' Recipes_Show_Snapshot_Columns, and each DM or AF pair follows its own setting.
                If Reformat Then
                    .Columns(0).Visible = True

                    If My.Settings.Recipes_Show_Snapshot_Columns Then
                        If My.Settings.Show_Recipes_Amt_DM Then
                            .Columns(1).Visible = True
                            .Columns(2).Visible = True
                        Else
                            .Columns(1).Visible = False
                            .Columns(2).Visible = False

                        End If
                        If My.Settings.Show_Recipes_Amt_AF Then
                            .Columns(3).Visible = True
                            .Columns(4).Visible = True
                        Else
                            .Columns(3).Visible = False
                            .Columns(4).Visible = False

                        End If
                    Else
                        If My.Settings.Show_Recipes_Amt_DM Then
                            .Columns(1).Visible = False
                            .Columns(2).Visible = True
                        Else
                            .Columns(1).Visible = False
                            .Columns(2).Visible = False

                        End If
                        If My.Settings.Show_Recipes_Amt_AF Then
                            .Columns(3).Visible = False
                            .Columns(4).Visible = True
                        Else
                            .Columns(3).Visible = False
                            .Columns(4).Visible = False

                        End If

                    End If
                    If My.Settings.Show_Recipes_Per_DM Then
                        .Columns(5).Visible = True
                    Else
                        .Columns(5).Visible = False
                    End If

                    If My.Settings.Show_Recipes_Per_AF Then
                        .Columns(6).Visible = True
                    Else
                        .Columns(6).Visible = False

                    End If
                    If My.Settings.Recipes_Show_Cost_Column Then
                        .Columns(12).Visible = True
                    Else
                        .Columns(12).Visible = False

                    End If

                    .Columns(13).Visible = False

                    'Place gray backing
                    fpRecipe.Sheets(0).Rows.Count += 30

                    .Rows(LastRowIdx - 1).Locked = True
                    For i = LastRowIdx To .Rows.Count - 1
                        .Rows(i).Label = " "
                        .Rows(i).Locked = True
                    Next i

                    .Columns(0).Locked = True
                    .Rows(.Rows.Count - 2).Locked = True

                End If

                ' The cursor starts on the first feed's working DM or AF amount, depending on
                ' which is shown.
                If My.Settings.Show_Recipes_Amt_DM Then
                    .SetActiveCell(0, 2)
                Else
                    .SetActiveCell(0, 4)
                End If

                If Reformat Then

                    ' Column 0 width is characters x font size x 1.02. For example, a 20-character
                    ' CurString with a 9-point font gives 183.6.
                    For k = 0 To 12
                        'Set column initial width of fpRecipe columns based on feed IDs and related headings.
                        Select Case k
                            Case 0
                                'Measures feedid column width
                                fpRecipe.Sheets(0).Columns(0).Width = 1.02 * CurString.Length() * fpRecipe.Font.Size
                            Case 1, 2, 3, 4
                                fpRecipe.Sheets(0).Columns(k).Width = 1.02 * .Columns(k).GetPreferredWidth()
                            ' DividerWidth is 35 plus 1.5 times the preferred width of each shown
                            ' limit group, split evenly across its columns. For example, both
                            ' groups shown with preferred widths of 60 give 35 + 90 + 90 = 215,
                            ' and 215 / 4 rounds to 54 per column. With neither group shown, the
                            ' AF pair is sized.
                            Case 7
                                Dim DividerWidth As Single = 35
                                If My.Settings.Recipes_Show_Opt_FCs_DM And My.Settings.Recipes_Show_Opt_FCs_AF Then
                                    DividerWidth += 1.5 * fpRecipe.Sheets(0).Columns(8).GetPreferredWidth
                                    DividerWidth += 1.5 * fpRecipe.Sheets(0).Columns(10).GetPreferredWidth
                                ElseIf My.Settings.Recipes_Show_Opt_FCs_DM Then
                                    DividerWidth += 1.5 * fpRecipe.Sheets(0).Columns(8).GetPreferredWidth
                                Else
                                    DividerWidth += 1.5 * fpRecipe.Sheets(0).Columns(10).GetPreferredWidth
                                End If
                                fpRecipe.Sheets(0).Columns(7).Width = 35
                                If My.Settings.Recipes_Show_Opt_FCs_DM And My.Settings.Recipes_Show_Opt_FCs_AF Then
                                    fpRecipe.Sheets(0).Columns(8).Width = CInt(DividerWidth / 4)
                                    fpRecipe.Sheets(0).Columns(9).Width = CInt(DividerWidth / 4)
                                    fpRecipe.Sheets(0).Columns(10).Width = CInt(DividerWidth / 4)
                                    fpRecipe.Sheets(0).Columns(11).Width = CInt(DividerWidth / 4)
                                ElseIf My.Settings.Recipes_Show_Opt_FCs_DM Then
                                    fpRecipe.Sheets(0).Columns(8).Width = CInt(DividerWidth / 2)
                                    fpRecipe.Sheets(0).Columns(9).Width = CInt(DividerWidth / 2)
                                Else
                                    fpRecipe.Sheets(0).Columns(10).Width = CInt(DividerWidth / 2)
                                    fpRecipe.Sheets(0).Columns(11).Width = CInt(DividerWidth / 2)
                                End If
                            ' Columns 8 to 11 are already sized by the column 7 case.
                            Case 8, 9, 10, 11
                            Case Else
                                fpRecipe.Sheets(0).Columns(k).Width = 1.25 * fpRecipe.Sheets(0).Columns(k).GetPreferredWidth

                        End Select
                    Next k

                    ' Columns 7 to 12 follow the optimizer and cost settings here, although
                    ' columns 7 to 11 are removed before the method ends.
                    If My.Settings.Recipes_Show_Opt_FCs_DM Or My.Settings.Recipes_Show_Opt_FCs_AF Then
                        fpRecipe.ActiveSheet.Columns(7).Visible = True
                    Else
                        fpRecipe.ActiveSheet.Columns(7).Visible = False
                    End If

                    If My.Settings.Recipes_Show_Opt_FCs_DM Then
                        fpRecipe.ActiveSheet.Columns(8).Visible = True
                        fpRecipe.ActiveSheet.Columns(9).Visible = True
                    Else
                        fpRecipe.ActiveSheet.Columns(8).Visible = False
                        fpRecipe.ActiveSheet.Columns(9).Visible = False
                    End If

                    If My.Settings.Recipes_Show_Opt_FCs_AF Then
                        fpRecipe.ActiveSheet.Columns(10).Visible = True
                        fpRecipe.ActiveSheet.Columns(11).Visible = True
                    Else
                        fpRecipe.ActiveSheet.Columns(10).Visible = False
                        fpRecipe.ActiveSheet.Columns(11).Visible = False
                    End If

                    If My.Settings.Recipes_Show_Cost_Column Then
                        fpRecipe.ActiveSheet.Columns(12).Visible = True
                    Else
                        fpRecipe.ActiveSheet.Columns(12).Visible = False
                    End If

                End If

            Else
                'No working cattle: show the stored recipe's feeds and dry matter percentages only
                Dim TempRecipe As JALNENEX.Cattle_Class_Library.clsRecipe
                ' A blank RecipeName gives a single empty row. Otherwise one row is added per
                ' stored feed with its name and DM percentage.
                If Trim(RecipeName) <> "" Then
                    TempRecipe = FarmDB_Get_Recipe(RecipeName)
                    For n = 0 To TempRecipe.Feeds.Count - 1
                        .Rows.Count += 1
                        feedid = TempRecipe.FeedID(n)
                        .Cells(n, 0).Value = GetFeedName(feedid)
                        .Cells(n, 0).Locked = True
                        .Cells(n, 5).CellType = Decimal3Cell
                        .Cells(n, 5).Value = TempRecipe.perDM(n)
                        .Cells(n, 5).Locked = True
                        .Rows(n).Tag = ""
                    Next n
                Else
                    .Rows.Count = 1
                End If

                ' In this read-only view every column is locked and only columns 0 and 5 are
                ' shown.
                For col = 0 To 13
                    Select Case col
                        Case 0
                            .Columns(col).Width = 1.0 * .Columns(col).GetPreferredWidth
                        Case 1, 2, 3, 4
                            .Columns(col).Width = 1.02 * .Columns(col).GetPreferredWidth
                        Case 7
                            .Columns(col).Width = 1.4 * .Columns(col).GetPreferredWidth
                        Case Else
                            .Columns(col).Width = 1.4 * .Columns(col).GetPreferredWidth
                    End Select
                    .Columns(col).Locked = True
                    If col = 0 OrElse col = 5 Then .Columns(col).Visible = True Else .Columns(col).Visible = False
                Next col

                ' Tags the last row whichever of the two views was built.
                .Rows(.Rows.Count - 1).Tag = "Last Row"
            End If

            ' Snapshot columns 1 and 3 get a grey background on every row, including the padding
            ' rows.
            For r = 0 To .Rows.Count - 1
                .Cells(r, 1).BackColor = Color.WhiteSmoke
                .Cells(r, 3).BackColor = Color.WhiteSmoke
            Next r
            ' Freezing column 0 keeps the feed names in view while scrolling sideways.
            .FrozenColumnCount = 1
        End With

        ' The row header width only matters when the header is visible, which is not the case
        ' after the layout above.
        If Reformat AndAlso fpRecipe.Sheets(0).RowHeader.Visible Then fpRecipe.Sheets(0).RowHeader.Columns(0).Width = 20



        ' These helpers run only after a rebuild, once the totals row and column layout exist.
        If Reformat Then
            SetUp_Ration_Excess_Rows()

            Size_Recipes_Columns()

        End If


        ' The auto-search lists are rebuilt on every call. A new add-feed dialog is created only
        ' when they contain at least one feed, since a nonzero Count converts to True.
        Setup_AutoSearch_Feeds()
        If AutoSearch_FeedIDs.Count Then
            ' The dialog being shown (a feed picked in it refills the grid) is left to the code
            ' that shows it.
            If dlgAddRationFeed IsNot Nothing AndAlso Not dlgAddRationFeed.Modal Then
                RemoveHandler dlgAddRationFeed.Feed_Selected, AddressOf dlgAddRationFeed_Feed_Selected
                dlgAddRationFeed.Dispose()
            End If
            dlgAddRationFeed = New frmSearchAddRationFeed(AutoSearch_FeedIDs, AutoSearch_Locations)
            dlgAddRationFeed.SetUp()
        End If

        'Disallow the display of Predictions
        If Not IsNothing(workingC) AndAlso Not IsNothing(workingC.Ration.Recipe) Then
            ' Hides rows TotalsRow+2 to +4 and +6 to +9, leaving only the blank row +1 and spacer
            ' +5 under the totals. TotalsRow was set earlier in this same branch.
            fpRecipe.ActiveSheet.Rows(TotalsRow + 2).Visible = False
            fpRecipe.ActiveSheet.Rows(TotalsRow + 3).Visible = False
            fpRecipe.ActiveSheet.Rows(TotalsRow + 4).Visible = False
            fpRecipe.ActiveSheet.Rows(TotalsRow + 6).Visible = False
            fpRecipe.ActiveSheet.Rows(TotalsRow + 7).Visible = False
            fpRecipe.ActiveSheet.Rows(TotalsRow + 8).Visible = False
            fpRecipe.ActiveSheet.Rows(TotalsRow + 9).Visible = False
        End If

        'Disallow the display of hidden cells
        fpRecipe.ActiveSheet.Columns(11).Remove()
        fpRecipe.ActiveSheet.Columns(10).Remove()
        fpRecipe.ActiveSheet.Columns(9).Remove()
        fpRecipe.ActiveSheet.Columns(8).Remove()
        fpRecipe.ActiveSheet.Columns(7).Remove()
        If Not My.Settings.Show_Recipes_Per_AF Then
            fpRecipe.ActiveSheet.Columns(6).Remove()
        End If
        If Not My.Settings.Show_Recipes_Per_DM Then
            fpRecipe.ActiveSheet.Columns(5).Remove()
        End If
        fpRecipe.ActiveSheet.Columns(3).Remove()
        fpRecipe.ActiveSheet.Columns(1).Remove()

        ' Resizing runs after the removals, so it sees only the remaining columns.
        resizeFpRecipe()
        fpRecipe.ResumeLayout()

        ' k And 1 is 1 for odd k, which converts to True, so odd row indices get OddRowColor and
        ' row 0 gets EvenRowColor. This replaces any row colours set earlier.
        For k = 0 To fpRecipe.ActiveSheet.RowCount - 1
            If k And 1 Then
                fpRecipe.ActiveSheet.Rows(k).BackColor = My.Settings.OddRowColor
            Else
                fpRecipe.ActiveSheet.Rows(k).BackColor = My.Settings.EvenRowColor
            End If
        Next k
        ' Processes pending window messages so the grid repaints before the caller continues.
        Application.DoEvents()

    End Sub

End Class
