' Builds and refreshes the recipe spreadsheet on this form from the working ration (workingC) and
' the snapshot ration (snapshotC). When Reformat is True it rebuilds the headers, row count, cell
' types, column widths and column visibility from user settings. When Reformat is False it only
' writes values into rows and cell types already laid out by an earlier reformatting call. Rows
' run in this order: working feeds, snapshot-only feeds, a click-to-add row, the totals row, a
' fixed block of intake and water rows placed at offsets from TotalsRow, then padding. The method
' stores TotalsRow, Water_Source_Button_Row and MaxNumDec in form-level fields, rebuilds both
' delete-feed menus, and finishes by preparing the auto-search add-feed dialog.
Imports FarPoint.Win.Spread
Imports DevComponents.DotNetBar
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle_Class_Library
Imports System.Data.OleDb
Imports MathNet.Numerics.Statistics
Imports FarPoint.Win
Imports System.Text.RegularExpressions.Regex


Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A TotalDMFed of 0 is read as "not supplied" and replaced with workingC.TotalDMFed, so a
    ''' caller cannot force a zero total while the working ration has a non-zero one. Reformat
    ''' chooses between a full rebuild of the grid and an in-place value refresh. A refresh assumes
    ''' the row count and row positions still match the last reformatting call, because rows are
    ''' only added when Reformat is True.
    ''' </summary>
    Public Sub Fill_Recipe_Grid(Optional ByVal TotalDMFed As Single = 0, Optional ByVal Reformat As Boolean = False)
        Dim Feed_ID As String
        Dim NumFeedsInFarm As Integer = 0
        Dim NumInClass As Integer = 0
        Dim sOrder As Long = 0
        Dim sHasFeeds As Boolean = False
        Dim s_fpFeedList As String
        Dim sDecimalStr As String
        Dim Feed_Format As NumberCellType
        Dim Temp_Format As New TextCellType
        ' Holds the index of the first padding row, taken as the last row once the fixed intake
        ' and water block exists. Every row from that index to the end is given a blank label and
        ' locked.
        Dim ZEROROW As Integer = -1
        Dim tmpArr As New List(Of Single) ' Hold the FC Min and Max Optimizer Values

        Dim tmpArrWkg As New List(Of Single) 'Holds the Working values of FC Mins and Maxes converted to % of Ration DM
        Dim dblVal As Double
        Dim General_Format As New GeneralCellType
        Dim ChkCelltype As New CheckBoxCellType
        ChkCelltype.ThreeState = False
        Dim row_index As Integer = -1
        ' Starts as the "Feed" header text so that column 0, which is sized from this string's
        ' length near the end, is never narrower than its header. Every feed name and fixed row
        ' label that follows is compared against it.
        Dim Longest_Feed_ID_Str = RM.GetString("Feed")
        Dim Cost_NF_DM As Single
        Dim Cost_NF_AF As Single
        Dim longest_actprot As Integer = 0
        Dim longest_fa As Integer = 0
        Dim longest_fanfga As Integer = 0
        Dim longest_fc As Integer = 0

        'Clear Trial Recipe if Reformat = true.
        fpRecipe.SuspendLayout()
        ' Reading workingC.TotalDMFed sits in a Try block so that a missing working ration does
        ' not stop the refresh. In that case the totals fall back to 0.
        If TotalDMFed = 0 Then
            Try
                '8/22/09 - legacy calls didnt necessarily contain the right number of args meaning a default is necessary.
                TotalDMFed = workingC.TotalDMFed
            Catch ex As Exception
                TotalDMFed = 0
            End Try
        End If

        ' The header buttons show the unit (kg/day when Metric is set, lbs/day otherwise) and the
        ' basis (DM or AF). These same cell-type objects are placed into header cells 0,2 and 0,4
        ' below when snapshot columns are shown.
        btnSnapToWrk_DM.Picture = My.Resources.Camera
        Dim btnTmp = btnWrkToSnap_DM
        If My.Settings.Metric Then
            btnTmp.Text = RM.GetString("kg/day") & " (" & RM.GetString("DM") & ")"
        Else
            btnTmp.Text = RM.GetString("lbs/day") & " (" & RM.GetString("DM") & ")"
        End If
        btnTmp = Nothing

        btnSnapToWrk_AF.Picture = My.Resources.Camera
        btnTmp = btnWrkToSnap_AF
        If My.Settings.Metric Then
            btnTmp.Text = RM.GetString("kg/day") & " (" & RM.GetString("AF") & ")"
        Else
            btnTmp.Text = RM.GetString("lbs/day") & " (" & RM.GetString("AF") & ")"
        End If
        btnTmp = Nothing
        ' Both delete menus are emptied and then rebuilt with one item per working feed inside the
        ' feed loop. Without this step, every refresh would append duplicate entries.
        tbtnDeleteFromRecipe.SubItems.Clear()
        tbtnDeleteFromFarm.SubItems.Clear()

        Dim sheetFpRecipe As SheetView
        sheetFpRecipe = fpRecipe.Sheets(0)
        With sheetFpRecipe
            ' The header layout depends on which optimizer constraint columns the settings ask
            ' for. Two header rows are used normally, and three when either the DM or the AF
            ' constraints are shown, so that a group caption can sit above the unit and Min/Max
            ' captions.
            If Reformat Then
                .GrayAreaBackColor = Color.White
                .ColumnHeader.AutoText = HeaderAutoText.Blank
                .ColumnHeader.DefaultStyle.Renderer = ecr
                ' The column layout used throughout is: 0 feed name, 1 and 2 snapshot and working
                ' DM amounts, 3 and 4 snapshot and working AF amounts, 5 percent DM, 6 percent AF,
                ' 7 optimizer checkbox, 8 and 9 DM min/max, 10 and 11 AF min/max, 12 cost, and 13
                ' the hidden full feed ID.
                .Columns.Count = 14

                If My.Settings.Recipes_Show_Opt_FCs_DM = True Then
                    .ColumnHeader.Rows.Count = 3
                ElseIf My.Settings.Recipes_Show_Opt_FCs_AF = True Then
                    .ColumnHeader.Rows.Count = 3
                Else
                    .ColumnHeader.Rows.Count = 2
                End If

                .RowHeader.AutoText = HeaderAutoText.Blank
                .RowHeader.Visible = False
                .RowHeader.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
                .RowHeader.Columns(0).VerticalAlignment = CellVerticalAlignment.Center
                .ColumnHeader.Cells(0, 0).Text = RM.GetString("Feed")
                ' Single-value columns span every header row so their captions fill the whole
                ' header height, whether it has two or three rows.
                .ColumnHeader.Cells(0, 0).RowSpan = .ColumnHeader.Rows.Count
                .ColumnHeader.Cells(0, 1).CellType = btnSnapToWrk_DM
                .ColumnHeader.Cells(0, 1).RowSpan = .ColumnHeader.Rows.Count

                ' With snapshot columns shown, the working-amount header becomes the button.
                ' Without them, it falls back to plain unit text, so the user still sees the unit
                ' even though there is no snapshot to copy to.
                If My.Settings.Recipes_Show_Snapshot_Columns Then
                    .ColumnHeader.Cells(0, 2).CellType = btnWrkToSnap_DM
                Else
                    .ColumnHeader.Cells(0, 2).CellType = Nothing
                    If My.Settings.Metric Then
                        .ColumnHeader.Cells(0, 2).Text = RM.GetString("kg/day") & " (" & RM.GetString("DM") & ")"
                    Else
                        .ColumnHeader.Cells(0, 2).Text = RM.GetString("lbs/day") & " (" & RM.GetString("DM") & ")"
                    End If
                End If
                .ColumnHeader.Cells(0, 2).RowSpan = .ColumnHeader.Rows.Count

                .ColumnHeader.Cells(0, 3).CellType = btnSnapToWrk_AF
                .ColumnHeader.Cells(0, 3).RowSpan = .ColumnHeader.Rows.Count
                If My.Settings.Recipes_Show_Snapshot_Columns Then
                    .ColumnHeader.Cells(0, 4).CellType = btnWrkToSnap_AF
                Else
                    .ColumnHeader.Cells(0, 4).CellType = Nothing
                    If My.Settings.Metric Then
                        .ColumnHeader.Cells(0, 4).Text = RM.GetString("kg/day") & " (" & RM.GetString("AF") & ")"
                    Else
                        .ColumnHeader.Cells(0, 4).Text = RM.GetString("lbs/day") & " (" & RM.GetString("AF") & ")"
                    End If
                End If
                .ColumnHeader.Cells(0, 4).RowSpan = .ColumnHeader.Rows.Count

                .ColumnHeader.Cells(0, 5).Text = "%" & RM.GetString("DM")
                ' These are the same 3-or-2 span rules as ColumnHeader.Rows.Count above, repeated
                ' per column, so the percent columns keep the full header height.
                If My.Settings.Recipes_Show_Opt_FCs_DM = True Or My.Settings.Recipes_Show_Opt_FCs_AF = True Then
                    .ColumnHeader.Cells(0, 5).RowSpan = 3
                Else
                    .ColumnHeader.Cells(0, 5).RowSpan = 2
                End If
                If My.Settings.Show_Recipes_Per_DM Then
                    .Columns(5).Visible = True
                Else
                    .Columns(5).Visible = False
                End If

                .ColumnHeader.Cells(0, 6).Text = "%" & RM.GetString("AF")
                If My.Settings.Recipes_Show_Opt_FCs_DM = True Or My.Settings.Recipes_Show_Opt_FCs_AF = True Then
                    .ColumnHeader.Cells(0, 6).RowSpan = 3
                Else
                    .ColumnHeader.Cells(0, 6).RowSpan = 2
                End If
                If My.Settings.Show_Recipes_Per_AF Then
                    .Columns(6).Visible = True
                Else
                    .Columns(6).Visible = False
                End If


                ' In the three-row layout, cell 0,7 becomes a caption spanning the checkbox column
                ' and the four min/max columns (7 to 11). Header row 1 of the checkbox column then
                ' spans down into row 2.
                If My.Settings.Recipes_Show_Opt_FCs_DM = True Or My.Settings.Recipes_Show_Opt_FCs_AF = True Then
                    .ColumnHeader.Cells(0, 7).Text = RM.GetString("Optimizer Feed Constraints")
                    .ColumnHeader.Cells(0, 7).ColumnSpan = 5
                    .ColumnHeader.Cells(0, 7).RowSpan = 1
                    .ColumnHeader.Cells(1, 7).RowSpan = 2
                Else
                    .ColumnHeader.Cells(0, 7).ColumnSpan = 1
                    .ColumnHeader.Cells(0, 7).RowSpan = 2
                End If


                ' The DM constraint unit caption spans columns 8 and 9, and the Min and Max labels
                ' go in the last header row. The Else branch places the same captions one header
                ' row higher for the two-row layout.
                If My.Settings.Recipes_Show_Opt_FCs_DM = True Or My.Settings.Recipes_Show_Opt_FCs_AF = True Then
                    If My.Settings.Metric Then
                        .ColumnHeader.Cells(1, 8).Text = RM.GetString("kg/day") & " (" & RM.GetString("DM") & ")"
                    Else
                        .ColumnHeader.Cells(1, 8).Text = RM.GetString("lbs/day") & " (" & RM.GetString("DM") & ")"
                    End If
                    .ColumnHeader.Cells(1, 8).ColumnSpan = 2
                    .ColumnHeader.Cells(2, 8).Text = RM.GetString("Min")
                    .ColumnHeader.Cells(2, 9).Text = RM.GetString("Max")
                Else
                    If My.Settings.Metric Then
                        .ColumnHeader.Cells(0, 8).Text = RM.GetString("kg/day") & " (" & RM.GetString("DM") & ")"
                    Else
                        .ColumnHeader.Cells(0, 8).Text = RM.GetString("lbs/day") & " (" & RM.GetString("DM") & ")"
                    End If
                    .ColumnHeader.Cells(0, 8).ColumnSpan = 0
                    .ColumnHeader.Cells(0, 7).ColumnSpan = 5
                    .ColumnHeader.Cells(1, 8).Text = RM.GetString("Min")
                    .ColumnHeader.Cells(1, 9).Text = RM.GetString("Max")
                End If

                If My.Settings.Recipes_Show_Opt_FCs_DM = True Or My.Settings.Recipes_Show_Opt_FCs_AF = True Then
                    If My.Settings.Metric Then
                        .ColumnHeader.Cells(1, 10).Text = RM.GetString("kg/day") & " (" & RM.GetString("AF") & ")"
                    Else
                        .ColumnHeader.Cells(1, 10).Text = RM.GetString("lbs/day") & " (" & RM.GetString("AF") & ")"
                    End If
                    .ColumnHeader.Cells(1, 10).ColumnSpan = 2
                    .ColumnHeader.Cells(2, 10).Text = RM.GetString("Min")
                    .ColumnHeader.Cells(2, 11).Text = RM.GetString("Max")
                Else
                    If My.Settings.Metric Then
                        .ColumnHeader.Cells(0, 10).Text = RM.GetString("kg/day") & " (" & RM.GetString("AF") & ")"
                    Else
                        .ColumnHeader.Cells(0, 10).Text = RM.GetString("lbs/day") & " (" & RM.GetString("AF") & ")"
                    End If
                    .ColumnHeader.Cells(0, 10).ColumnSpan = 0
                    .ColumnHeader.Cells(0, 7).ColumnSpan = 5
                    .ColumnHeader.Cells(1, 10).Text = RM.GetString("Min")
                    .ColumnHeader.Cells(1, 11).Text = RM.GetString("Max")
                End If

                ' Cost is labelled per metric tonne or per ton, using the configured currency
                ' unit. This matches DisplayPerTon, which fills column 12 in the feed loop.
                If My.Settings.Metric Then
                    .ColumnHeader.Cells(0, 12).Text = RM.GetString("Cost") & " (" & My.Settings.CurrencyUnits & RM.GetString("/MT") & ")"
                Else
                    .ColumnHeader.Cells(0, 12).Text = RM.GetString("Cost") & " (" & My.Settings.CurrencyUnits & RM.GetString("/Ton") & ")"
                End If
                .ColumnHeader.Cells(0, 12).RowSpan = 3
                .ColumnHeader.Cells(1, 12).VerticalAlignment = CellVerticalAlignment.Center

                .ColumnHeader.Cells(0, 13).Text = RM.GetString("Feed-ID")

                If My.Settings.Recipes_Show_Opt_FCs_DM = True Or My.Settings.Recipes_Show_Opt_FCs_AF = True Then
                    .ColumnHeader.Cells(0, 13).RowSpan = 3
                Else
                    .ColumnHeader.Cells(0, 13).RowSpan = 2
                End If
                ' Column 13 stays hidden. It holds the full feed ID for each working row, because
                ' column 0 shows a simplified and possibly truncated name that cannot be used for
                ' lookups.
                .Columns(13).Visible = False
                'Set The Background color
                .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
                .RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
                .SheetCornerStyle.BackColor = Color.WhiteSmoke
                ' Setting the row count to zero drops every existing row and its per-cell
                ' formatting. The rest of the method then adds rows back one at a time.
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
                ' Alternating row colours come from user settings, so they are re-read on each
                ' reformat.
                .AlternatingRows(0).BackColor = My.Settings.OddRowColor
                .AlternatingRows(1).BackColor = My.Settings.EvenRowColor
            End If

            'FIRST THING - CLEAR OUT ***ALL*** THE EXISTING DATA
            If Reformat Then .Rows.Count = 0

            'Populate it with the current working recipe
            'EVEN USING HARD-CODED ROWS

            If Not (IsNothing(workingC)) AndAlso Not (IsNothing(workingC.Ration.Recipe)) Then
                ' These are initial widths and lock flags. Only columns 0 and 5 are made visible
                ' here. The Reformat block near the end re-applies visibility from the settings
                ' and sets final widths for most columns.
                If Reformat Then
                    For J As Integer = 0 To 11
                        If J = 0 OrElse J = 7 Then
                            .Columns(J).Width = 1 * .Columns(J).GetPreferredWidth
                        Else
                            .Columns(J).Width = 1.4 * .Columns(J).GetPreferredWidth
                        End If
                        Select Case J
                            Case 1, 3, 5, 6, 13
                                .Columns(J).Locked = True
                            Case Else
                                .Columns(J).Locked = False
                        End Select
                        If J = 0 OrElse J = 5 Then
                            .Columns(J).Visible = True
                        Else
                            .Columns(J).Visible = False
                        End If
                    Next J
                End If

                ' MaxNumDec is a form-level field reset for each fill. Each feed raises it to the
                ' largest decimal count among the formats chosen, and the totals row later uses
                ' that count so its total is not shown with fewer decimals than any of its parts.
                MaxNumDec = 0 'Used to determine the correct cell to format the total row later.
                ' Row i corresponds to feed index i of the working recipe. Snapshot-only feeds are
                ' appended after these rows, so row_index tracks the last row written.
                For i = 0 To workingC.Ration.Recipe.Feeds.Count - 1 'For each of the feeds in the current working ration
                    row_index = i
                    Feed_ID = workingC.Ration.Recipe.FeedID(i)  'Get the feed ID
                    ' Each menu item shows the simplified feed name but keeps the full Feed_ID in
                    ' Tag. The click handlers can then identify the feed even when two simplified
                    ' names look alike.
                    Dim delitem = New ButtonItem
                    delitem.Text = GetSimplestFeedID(Feed_ID)
                    delitem.Tag = Feed_ID
                    AddHandler delitem.Click, AddressOf Me.delFromRecipeBtn_Click
                    tbtnDeleteFromRecipe.SubItems.Add(delitem)

                    delitem = New ButtonItem
                    delitem.Text = GetSimplestFeedID(Feed_ID)
                    delitem.Tag = Feed_ID
                    AddHandler delitem.Click, AddressOf Me.delFromFarmBtn_Click
                    tbtnDeleteFromFarm.SubItems.Add(delitem)

                    ' Composites are detected through IsComposite, not through their type text.
                    ' For other feeds the FeedType text is tested in order: Forage, then Min/Vit,
                    ' then Additive (grouped with MinVit). Anything else counts as Conc. A type
                    ' containing both "Forage" and "Min/Vit" is therefore classed as Forage.
                    If Not Farm.Feed(Feed_ID).IsComposite Then
                        s_fpFeedList = Farm.Feed(Feed_ID).FeedType
                        If s_fpFeedList.Contains("Forage") Then
                            s_fpFeedList = "Forage"
                        ElseIf s_fpFeedList.Contains("Min/Vit") Then
                            s_fpFeedList = "MinVit"
                        ElseIf s_fpFeedList.Contains("Additive") Then
                            s_fpFeedList = "MinVit"
                        Else
                            s_fpFeedList = "Conc"
                        End If
                    Else
                        s_fpFeedList = "Composite"
                    End If

                    ' The price comes from the recipe's own feed object, cast to clsFeed or
                    ' clsComposite according to the category just found. It is the as-fed working
                    ' price, which is later shown per ton or tonne in column 12.
                    If s_fpFeedList <> "Composite" Then
                        Cost_NF_AF = CType(workingC.Ration.Recipe.Feeds(Feed_ID), clsFeed).WorkingPrice
                    Else
                        Cost_NF_AF = CType(workingC.Ration.Recipe.Feeds(Feed_ID), clsComposite).WorkingPrice
                    End If

                    ' Rows are only added during a reformat. In a refresh, row i must already
                    ' exist from the earlier reformat.
                    If Reformat Then .Rows.Count += 1 ' add another row
                    ' Names longer than Recipes_Grid_Max_Feed_Length are cut to that length. With
                    ' a limit of 15, a 22-character name shows its first 15 characters, and the
                    ' width tracker then counts it as 15 characters.
                    If GetSimplestFeedID(Feed_ID).Length <= My.Settings.Recipes_Grid_Max_Feed_Length Then
                        .Cells(i, 0).Value = GetSimplestFeedID(Feed_ID)
                        If GetSimplestFeedID(Feed_ID).Length > Longest_Feed_ID_Str.Length Then Longest_Feed_ID_Str = GetSimplestFeedID(Feed_ID)
                    Else
                        .Cells(i, 0).Value = GetSimplestFeedID(Feed_ID).Substring(0, My.Settings.Recipes_Grid_Max_Feed_Length)
                        If Longest_Feed_ID_Str.Length < My.Settings.Recipes_Grid_Max_Feed_Length Then _
                            Longest_Feed_ID_Str = GetSimplestFeedID(Feed_ID).Substring(0, My.Settings.Recipes_Grid_Max_Feed_Length)
                    End If

                    ' Each feed category has its own display-precision setting. Any unexpected
                    ' category uses the MinVit setting.
                    Select Case s_fpFeedList
                        Case "Forage"
                            sDecimalStr = My.Settings.ForagesDecimalStr
                        Case "Conc"
                            sDecimalStr = My.Settings.ConcDecimalStr
                        Case "MinVit"
                            sDecimalStr = My.Settings.MinVitDecimalStr
                        Case "Composite"
                            sDecimalStr = My.Settings.CompositesDecimalStr
                        Case Else
                            sDecimalStr = My.Settings.MinVitDecimalStr
                    End Select
                    ' The precision text maps to one of the shared DecimalNCell formats. Text that
                    ' matches none of the listed patterns gets six decimals and pushes MaxNumDec
                    ' to 6.
                    Select Case sDecimalStr
                        Case "0"
                            Feed_Format = Decimal0Cell
                        Case "0.0"
                            Feed_Format = Decimal1Cell
                            If MaxNumDec < 1 Then MaxNumDec = 1
                        Case "0.00"
                            Feed_Format = Decimal2Cell
                            If MaxNumDec < 2 Then MaxNumDec = 2
                        Case "0.000"
                            Feed_Format = Decimal3Cell
                            If MaxNumDec < 3 Then MaxNumDec = 3
                        Case "0.0000"
                            Feed_Format = Decimal4Cell
                            If MaxNumDec < 4 Then MaxNumDec = 4
                        Case "0.00000"
                            Feed_Format = Decimal5Cell
                            If MaxNumDec < 5 Then MaxNumDec = 5
                        Case Else
                            Feed_Format = Decimal6Cell
                            If MaxNumDec < 6 Then MaxNumDec = 6
                    End Select

                    ' Amount and constraint cells use the feed's own precision. Percentages always
                    ' use three decimals and cost uses two. The checkbox type in column 7 is a
                    ' two-state box (ThreeState False).
                    .Cells(i, 2).CellType = Feed_Format
                    .Cells(i, 4).CellType = Feed_Format
                    .Cells(i, 5).CellType = Decimal3Cell
                    .Cells(i, 6).CellType = Decimal3Cell
                    .Cells(i, 7).CellType = ChkCelltype

                    .Cells(i, 8).CellType = Feed_Format
                    .Cells(i, 9).CellType = Feed_Format
                    .Cells(i, 10).CellType = Feed_Format
                    .Cells(i, 11).CellType = Feed_Format
                    .Cells(i, 12).CellType = Decimal2Cell

                    ' The optimizer constraint for this feed supplies Selected, MinVal and MaxVal.
                    ' MinVal and MaxVal are dry-matter amounts, shown under the DM min/max
                    ' headers.
                    Dim tmp_optFC As OptimizerFeedConstraint = workingC.OptFCs(Feed_ID)  'Get the optimizer FC for the feed.
                    Dim sngMin, sngMax As Single

                    sngMin = tmp_optFC.MinVal
                    sngMax = tmp_optFC.MaxVal

                    Dim sng_NF_DM As Single
                    ' The feed's dry-matter percentage is read fresh from the farm database, as a
                    ' singleton feed or a composite, and is used only for the as-fed conversion of
                    ' the constraints.
                    If Not Farm.Feed(Feed_ID).IsComposite Then
                        sng_NF_DM = FarmDB_Get_Singleton_Feed(Farm.Feed(Feed_ID), Nothing).DM
                    Else
                        sng_NF_DM = FarmDB_Get_Composite(Farm.Feed(Feed_ID), Nothing).DM
                    End If
                    Dim sngMin_NF_AF, sngMax_NF_AF As Single
                    ' A DM amount is converted to as-fed by dividing by the DM fraction. For
                    ' example, with DM at 50 percent and a minimum of 10, the as-fed minimum is 10
                    ' / 0.5 = 20.
                    sngMin_NF_AF = sngMin / (sng_NF_DM / 100)
                    sngMax_NF_AF = sngMax / (sng_NF_DM / 100)

                    ' Put in the values of DMFed for the snapshot Feed
                    If snapshotC.Ration.ContainsFeedID(Feed_ID) Then
                        ' Snapshot columns show values only for feeds that are also in the
                        ' snapshot ration. Either way the cell is locked, because snapshot values
                        ' are read-only here.
                        .Cells(i, 1).CellType = Feed_Format
                        .Cells(i, 1).Value = DisplayWeight(snapshotC.Ration.DMFed(Feed_ID))
                        .Cells(i, 1).Locked = True
                    Else
                        ' The "N/A" placeholder switches the cell to a text type, so the numeric
                        ' format does not try to parse it.
                        .Cells(i, 1).CellType = Temp_Format
                        .Cells(i, 1).Text = "N/A"
                        .Cells(i, 1).Locked = True
                    End If

                    'DMFed can be input as desired by the user.
                    .Cells(i, 2).Value = DisplayWeight(workingC.Ration.DMFed(Feed_ID))
                    ' The working DM and AF amount cells are the ones left unlocked, so the user
                    ' can type amounts into them.
                    .Cells(i, 2).Locked = False

                    'Put in the values for AsFed snapshot if it it exists.
                    If snapshotC.Ration.ContainsFeedID(Feed_ID) Then
                        .Cells(i, 3).CellType = Feed_Format
                        .Cells(i, 3).Value = DisplayWeight(snapshotC.Ration.AsFed(Feed_ID))
                        .Cells(i, 3).Locked = True
                    Else
                        .Cells(i, 3).CellType = Temp_Format
                        .Cells(i, 3).Text = "N/A"
                        .Cells(i, 3).Locked = True
                    End If

                    'Put in the working AsFed value
                    .Cells(i, 4).Value = DisplayWeight(workingC.Ration.AsFed(Feed_ID))
                    .Cells(i, 4).Locked = False

                    'Put in the correct % of dry matter.
                    .Cells(i, 5).Value = workingC.Ration.Recipe.perDM(i)
                    ' The percent of dry matter is taken straight from the recipe by feed index.
                    ' It is locked because it is derived, not entered.
                    .Cells(i, 5).Locked = True

                    'Put in the correct % of as fed.
                    .Cells(i, 6).Value = workingC.Ration.Recipe.Get_perAF(i, TotalDMFed)
                    ' The percent as fed depends on the total DM fed, so it uses the TotalDMFed
                    ' resolved at the top rather than recomputing one.
                    .Cells(i, 6).Locked = True


                    'Put in the Optimizer Feed Constraint parameters
                    .Cells(i, 7).HorizontalAlignment = CellHorizontalAlignment.Center
                    ' The checkbox mirrors whether the optimizer uses this feed's constraint. It
                    ' and the four min/max cells are left editable.
                    .Cells(i, 7).Value = tmp_optFC.Selected
                    .Cells(i, 7).Locked = False

                    .Cells(i, 8).Value = DisplayWeight(sngMin)
                    .Cells(i, 8).Locked = False

                    .Cells(i, 9).Value = DisplayWeight(sngMax)
                    .Cells(i, 9).Locked = False

                    .Cells(i, 10).Value = DisplayWeight(sngMin_NF_AF)
                    .Cells(i, 10).Locked = False

                    .Cells(i, 11).Value = DisplayWeight(sngMax_NF_AF)
                    .Cells(i, 11).Locked = False

                    ' The as-fed working price is converted for display per ton or tonne. The cell
                    ' stays unlocked so the price can be edited in the grid.
                    .Cells(i, 12).Value = DisplayPerTon(Cost_NF_AF)
                    .Cells(i, 12).Locked = False
                    ' This hidden column stores the full ID. Snapshot-only rows store "N/A" here
                    ' instead, which marks them as not part of the working ration.
                    .Cells(i, 13).Value = Feed_ID

                    ' Composites are colour-coded. DarkRed is used when no password is present for
                    ' the composite, when it comes from one particular named source that is not
                    ' the current user, or when its formula is not to be displayed. DarkGreen is
                    ' used for other composites from a source other than the user, and Blue for
                    ' the user's own. Non-composite feeds are black.
                    If s_fpFeedList = "Composite" Then
                        'First check to see if the composition has been computed and passworded.
                        If Not Feed_Password_Present(Farm.Feed(Feed_ID).PWD) Then
                            .Cells(i, 0).ForeColor = Color.DarkRed
                        ElseIf Farm.Feed(Feed_ID).Source <> My.Settings.UserID And Farm.Feed(Feed_ID).Source = "AFGRI" Then
                            .Cells(i, 0).ForeColor = Color.DarkRed
                        ElseIf Not Farm.Feed(Feed_ID).Display_Formula Then
                            .Cells(i, 0).ForeColor = Color.DarkRed
                        ElseIf Farm.Feed(Feed_ID).Source <> My.Settings.UserID Then
                            .Cells(i, 0).ForeColor = Color.DarkGreen
                        Else
                            .Cells(i, 0).ForeColor = Color.Blue
                        End If
                    Else
                        .Cells(i, 0).ForeColor = Color.Black
                    End If
                    .RowHeader.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
                    ' Feed rows get an empty Tag, because other code looks for the "Auto Search"
                    ' and "Last Row" tags to find special rows.
                    fpRecipe.Sheets(0).Rows(i).VerticalAlignment = CellVerticalAlignment.General
                    fpRecipe.Sheets(0).Rows(i).Tag = ""
                Next i
                'If Feeds in the snapshot ration are not included in the working ration 
                'then add them to the bottom of the grid
                If My.Settings.Recipes_Show_Snapshot_Columns Then
                    ' Feeds found only in the snapshot are appended below the working feeds, but
                    ' only when snapshot columns are shown. They are display-only and have no
                    ' working values.
                    For i = 0 To snapshotC.Ration.Recipe.Feeds.Count - 1
                        Feed_ID = snapshotC.Ration.Recipe.FeedID(i)
                        If Not workingC.Ration.ContainsFeedID(Feed_ID) Then
                            ' row_index continues on from the last working-feed row, so the first
                            ' snapshot-only feed lands directly after it.
                            row_index = row_index + 1
                            If Not Farm.Feed(Feed_ID).IsComposite Then
                                s_fpFeedList = Farm.Feed(Feed_ID).FeedType
                                If s_fpFeedList.Contains("Forage") Then
                                    s_fpFeedList = "Forage"
                                ElseIf s_fpFeedList.Contains("Min/Vit") Then
                                    s_fpFeedList = "MinVit"
                                ElseIf s_fpFeedList.Contains("Additive") Then
                                    s_fpFeedList = "MinVit"
                                Else
                                    s_fpFeedList = "Conc"
                                End If
                            Else
                                s_fpFeedList = "Composite"
                            End If

                            If Reformat Then .Rows.Count += 1 ' add another row
                            .Cells(row_index, 0).Value = GetSimplestFeedID(Feed_ID)
                            ' DeepPink marks a feed that is in the snapshot but not in the working
                            ' ration.
                            .Cells(row_index, 0).ForeColor = Color.DeepPink
                            .Cells(row_index, 0).Locked = True

                            If GetSimplestFeedID(Feed_ID).Length > Longest_Feed_ID_Str.Length Then Longest_Feed_ID_Str = GetSimplestFeedID(Feed_ID)
                            ' Cell types and locks for snapshot-only rows are only set during a
                            ' reformat. A refresh writes just the name, colour and lock of column
                            ' 0, and leaves the other cells as the last reformat set them.
                            If Reformat Then

                                Select Case s_fpFeedList
                                    Case "Forage"
                                        sDecimalStr = My.Settings.ForagesDecimalStr
                                    Case "Conc"
                                        sDecimalStr = My.Settings.ConcDecimalStr
                                    Case "MinVit"
                                        sDecimalStr = My.Settings.MinVitDecimalStr
                                    Case "Composite"
                                        sDecimalStr = My.Settings.CompositesDecimalStr
                                    Case Else
                                        sDecimalStr = My.Settings.MinVitDecimalStr
                                End Select
                                Select Case sDecimalStr
                                    Case "0"
                                        Feed_Format = Decimal0Cell
                                    Case "0.0"
                                        Feed_Format = Decimal1Cell
                                        If MaxNumDec < 1 Then MaxNumDec = 1
                                    Case "0.00"
                                        Feed_Format = Decimal2Cell
                                        If MaxNumDec < 2 Then MaxNumDec = 2
                                    Case "0.000"
                                        Feed_Format = Decimal3Cell
                                        If MaxNumDec < 3 Then MaxNumDec = 3
                                    Case "0.0000"
                                        Feed_Format = Decimal4Cell
                                        If MaxNumDec < 4 Then MaxNumDec = 4
                                    Case "0.00000"
                                        Feed_Format = Decimal5Cell
                                        If MaxNumDec < 5 Then MaxNumDec = 5
                                    Case Else
                                        Feed_Format = Decimal6Cell
                                        If MaxNumDec < 6 Then MaxNumDec = 6
                                End Select

                                ' Columns 1 and 3 carry the snapshot DM and AF amounts. Column 7
                                ' gets an unticked, locked checkbox. Every other column from 1 to
                                ' 12 shows a locked "N/A".
                                For K = 1 To 12
                                    Select Case K
                                        Case 1, 3
                                            If K = 1 Then
                                                .Cells(row_index, 1).CellType = Feed_Format
                                                .Cells(row_index, 1).Value = DisplayWeight(snapshotC.Ration.DMFed(Feed_ID))
                                                .Cells(row_index, 1).Locked = True
                                            Else
                                                .Cells(row_index, 3).CellType = Feed_Format
                                                .Cells(row_index, 3).Value = DisplayWeight(snapshotC.Ration.AsFed(Feed_ID))
                                                .Cells(row_index, 3).Locked = True
                                            End If
                                        Case 2, 4
                                            .Cells(row_index, K).CellType = Temp_Format
                                            .Cells(row_index, K).Text = "N/A"
                                            .Cells(row_index, K).Locked = True
                                        Case 7
                                            .Cells(row_index, K).HorizontalAlignment = CellHorizontalAlignment.Center
                                            .Cells(row_index, K).CellType = ChkCelltype
                                            .Cells(row_index, K).Value = False
                                            .Cells(row_index, K).Locked = True
                                        Case Else
                                            .Cells(row_index, K).CellType = Temp_Format
                                            .Cells(row_index, K).Text = "N/A"
                                            .Cells(row_index, K).Locked = True
                                    End Select
                                    .Cells(row_index, 13).Value = "N/A"
                                    .Cells(row_index, 13).Locked = True
                                    fpRecipe.Sheets(0).Rows(i).Tag = ""
                                Next K
                            End If
                        End If
                    Next i
                End If

                If Reformat Then
                    ' The totals row precision comes from the highest precision used by any feed
                    ' row. For example, if one feed uses "0.00" and another "0.000", MaxNumDec is
                    ' 3 and the totals use Decimal3Cell.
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

                    ' Two rows are added after the feeds: first the italic "Click to add..."
                    ' prompt, then the totals row.
                    .Rows.Count += 2
                    .Cells(.Rows.Count - 2, 0).CellType = Temp_Format
                    .Cells(.Rows.Count - 2, 0).Text = RM.GetString("Click to add...")
                    .Cells(.Rows.Count - 2, 0).HorizontalAlignment = CellHorizontalAlignment.Right
                    .Cells(.Rows.Count - 2, 0).VerticalAlignment = CellVerticalAlignment.Bottom
                    .Cells(.Rows.Count - 2, 0).Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Italic)
                    ' The "Auto Search" tag marks the prompt row so it can be recognised as the
                    ' place to add a feed.
                    .Rows(.Rows.Count - 2).Tag = "Auto Search"
                    .Rows(.Rows.Count - 2).Locked = True

                    ' In the totals row, the working DM and AF totals and both percent totals are
                    ' left unlocked at cell level, while the snapshot totals are locked. The row
                    ' as a whole is then locked.
                    .Cells(.Rows.Count - 1, 1).CellType = TotalFormatType
                    .Cells(.Rows.Count - 1, 2).CellType = TotalFormatType
                    .Cells(.Rows.Count - 1, 3).CellType = TotalFormatType
                    .Cells(.Rows.Count - 1, 4).CellType = TotalFormatType
                    .Cells(.Rows.Count - 1, 5).CellType = Decimal3Cell
                    .Cells(.Rows.Count - 1, 6).CellType = Decimal3Cell

                    .Cells(.Rows.Count - 1, 0).Value = RM.GetString("Total")
                    .Cells(.Rows.Count - 1, 0).Locked = True
                    If RM.GetString("Total").Length > Longest_Feed_ID_Str.Length Then Longest_Feed_ID_Str = RM.GetString("Total")
                    .Cells(.Rows.Count - 1, 1).Locked = True
                    .Cells(.Rows.Count - 1, 2).Locked = False
                    .Cells(.Rows.Count - 1, 3).Locked = True
                    .Cells(.Rows.Count - 1, 4).Locked = False
                    .Cells(.Rows.Count - 1, 5).Locked = False
                    .Cells(.Rows.Count - 1, 6).Locked = False
                    .Rows(.Rows.Count - 1).Locked = True
                    .Rows(.Rows.Count - 1).Tag = ""
                End If

                'TotalsRow tells the Total as fed and Total DMFed values.
                row_index = row_index + 2
                ' The totals row sits two rows below the last feed row, skipping the prompt row.
                ' For example, with three working feeds and no snapshot-only feeds, row_index is 2
                ' and the totals go in row 4. With no feeds at all, row_index is -1 and the totals
                ' go in row 1.
                .Cells(row_index, 1).Value = DisplayWeight(snapshotC.TotalDMFed)
                ' The working totals use the TotalDMFed argument. This can differ from
                ' workingC.TotalDMFed when a caller passes its own value, while the snapshot
                ' totals always come from snapshotC.
                .Cells(row_index, 2).Value = DisplayWeight(TotalDMFed)
                .Cells(row_index, 3).Value = DisplayWeight(snapshotC.Ration.Recipe.Get_TotalAsFed(snapshotC.TotalDMFed))
                .Cells(row_index, 4).Value = DisplayWeight(workingC.Ration.Recipe.Get_TotalAsFed(TotalDMFed))
                ' Percentages of a whole ration add up to 100 by definition, so these totals are
                ' fixed rather than summed.
                .Cells(row_index, 5).Value = 100
                .Cells(row_index, 6).Value = 100

                ' TotalsRow is a form-level field. Every row in the intake and water block below
                ' is placed at a fixed offset from it.
                TotalsRow = row_index  'This is a global variable used to tell where the Totals row is.
                '5/29/13 ADD A ROW FOR EASIER VIEWING.
                If Reformat Then .Rows.Count += 9
                ' TotalsRow + 1 is left as an empty, locked spacer row between the totals and the
                ' intake rows.
                row_index = row_index + 1
                'Set those static items in the rows
                Dim SnapIndex As Integer = -1
                Dim WrkIndex As Integer = -1
                ' Intake values go into the DM amount columns (1 and 2) when DM amounts are shown,
                ' and into the AF columns (3 and 4) otherwise. The left column of each pair holds
                ' the snapshot value.
                If My.Settings.Show_Recipes_Amt_DM Then
                    SnapIndex = 1 : WrkIndex = 2
                Else
                    SnapIndex = 3 : WrkIndex = 4
                End If
                ' The fixed offsets are: +2 predicted DMI, +3 inputted/predicted percentage, +4
                ' PredDMI_NRC, +5 spacer, +6 drinking water, +7 total water, +8 water source name,
                ' +9 water source toggle. Reformat adds exactly 9 rows to hold them.
                Dim DMI_Row_Index = TotalsRow + 2
                Dim DMI_perc_Row_Index = TotalsRow + 3
                Dim NRC_DMI_Row_Index = TotalsRow + 4
                Dim DWI_Row_Index = TotalsRow + 6
                Dim TWI_Row_Index = TotalsRow + 7
                Dim Water_Source_Row_Index = TotalsRow + 8
                Dim Water_Source_Button_Row_Index = TotalsRow + 9

                ' The four water rows are hidden for any species other than "Cattle".
                If workingC.Species <> "Cattle" Then
                    fpRecipe.ActiveSheet.Rows(DWI_Row_Index).Visible = False
                    fpRecipe.ActiveSheet.Rows(TWI_Row_Index).Visible = False
                    fpRecipe.ActiveSheet.Rows(Water_Source_Row_Index).Visible = False
                    fpRecipe.ActiveSheet.Rows(Water_Source_Button_Row_Index).Visible = False
                End If
                ' The cell types and locks for the DMI rows are only set during a reformat. The
                ' later value writes rely on them being in place.
                If Reformat Then
                    .Rows(row_index).Locked = True
                    row_index = row_index + 1
                    .Cells(DMI_Row_Index, WrkIndex).CellType = TotalFormatType
                    .Cells(DMI_Row_Index, 0).Locked = True
                    .Cells(DMI_Row_Index, WrkIndex).Locked = True


                    row_index = row_index + 1
                    .Cells(DMI_perc_Row_Index, WrkIndex).CellType = Decimal2Cell
                    .Cells(DMI_perc_Row_Index, WrkIndex).CellType = New TextCellType
                    .Cells(DMI_perc_Row_Index, 0).Locked = True
                    .Cells(DMI_perc_Row_Index, WrkIndex).Locked = True
                    row_index = row_index + 1
                    .Cells(NRC_DMI_Row_Index, 0).Locked = True
                    .Cells(NRC_DMI_Row_Index, WrkIndex).CellType = TotalFormatType
                    .Cells(NRC_DMI_Row_Index, WrkIndex).Locked = True
                End If

                Dim WorkingDMI_perc, SnapDMI_perc As Single
                ' row_index is rewound to TotalsRow so that the increments below walk through the
                ' fixed block. It ends on the toggle row at TotalsRow + 9.
                row_index = TotalsRow

                row_index = row_index + 2
                'Set the static text values
                If Not IsNothing(workingC) Then
                    ' The predicted DMI label depends on the animal type. Its length is also fed
                    ' into the column 0 width tracker.
                    If workingC.AnimalType = "Lactating Dairy Cow" Then
                        .Cells(DMI_Row_Index, 0).Value = RM.GetString("Predicted DMI (CNCPS)")
                        If RM.GetString("Predicted DMI (CNCPS)").Length > Longest_Feed_ID_Str.Length Then Longest_Feed_ID_Str = RM.GetString("Predicted DMI (CNCPS)")
                    Else
                        .Cells(DMI_Row_Index, 0).Value = RM.GetString("Predicted DMI")
                        If RM.GetString("Predicted DMI").Length > Longest_Feed_ID_Str.Length Then Longest_Feed_ID_Str = RM.GetString("Predicted DMI")
                    End If
                End If

                ' The snapshot predicted DMI cell gets a three-decimal type on every call. The
                ' working cell keeps the totals precision set during the reformat.
                .Cells(DMI_Row_Index, SnapIndex).CellType = Decimal3Cell
                .Cells(DMI_Row_Index, SnapIndex).Value = DisplayWeight(snapshotC.PredDMI)
                fpRecipe.Sheets(0).Rows(DMI_Row_Index).Locked = True

                .Cells(DMI_Row_Index, WrkIndex).Value = DisplayWeight(workingC.PredDMI)
                fpRecipe.Sheets(0).Rows(DMI_Row_Index).Locked = True

                row_index = row_index + 1
                .Cells(DMI_perc_Row_Index, 0).Value = RM.GetString("Inputted/Predicted DMI") & " " & RM.GetString("(%)")
                If RM.GetString("Inputted/Predicted DMI").Length > Longest_Feed_ID_Str.Length Then Longest_Feed_ID_Str = RM.GetString("Inputted/Predicted DMI")
                fpRecipe.Sheets(0).Rows(DMI_perc_Row_Index).Locked = True
                Dim Wrk_AGE_DMI_perc As Single
                Dim Snap_AGE_DMI_perc As Single
                ' The percentage is total DM fed divided by predicted DMI, times 100. For example,
                ' 20 fed against 25 predicted gives 80. Lactating dairy cows use PredDMI_NRC when
                ' the Pred_DMI_Equation setting is "NRC", and PredDMI otherwise. A predictor of
                ' zero or less yields -999, and if the working predictor is not positive the
                ' snapshot value is not computed either.
                If Not IsNothing(workingC) Then
                    If workingC.AnimalType = "Lactating Dairy Cow" Then
                        If My.Settings.Pred_DMI_Equation = "NRC" Then
                            If workingC.PredDMI_NRC > 0 Then
                                Wrk_AGE_DMI_perc = workingC.TotalDMFed / workingC.PredDMI_NRC * 100
                                If snapshotC.PredDMI_NRC > 0 Then Snap_AGE_DMI_perc = snapshotC.TotalDMFed / snapshotC.PredDMI_NRC * 100 Else Snap_AGE_DMI_perc = -999
                            Else
                                Wrk_AGE_DMI_perc = -999
                                Snap_AGE_DMI_perc = -999
                            End If
                        Else
                            If workingC.PredDMI > 0 Then
                                Wrk_AGE_DMI_perc = workingC.TotalDMFed / workingC.PredDMI * 100
                                If snapshotC.PredDMI > 0 Then Snap_AGE_DMI_perc = snapshotC.TotalDMFed / snapshotC.PredDMI * 100 Else Snap_AGE_DMI_perc = -999
                            Else
                                Wrk_AGE_DMI_perc = -999
                                Snap_AGE_DMI_perc = -999
                            End If
                        End If
                    Else
                        If workingC.PredDMI > 0 Then
                            Wrk_AGE_DMI_perc = workingC.TotalDMFed / workingC.PredDMI * 100
                            If snapshotC.PredDMI > 0 Then Snap_AGE_DMI_perc = snapshotC.TotalDMFed / snapshotC.PredDMI * 100 Else Snap_AGE_DMI_perc = -999
                        Else
                            Wrk_AGE_DMI_perc = -999
                            Snap_AGE_DMI_perc = -999
                        End If
                    End If
                End If
                ' Any negative result, meaning the -999 set above, is shown as the localized "N/A"
                ' instead of a number.
                If Wrk_AGE_DMI_perc >= 0 Then
                    .Cells(DMI_perc_Row_Index, WrkIndex).CellType = Decimal3Cell
                    .Cells(DMI_perc_Row_Index, WrkIndex).Value = Wrk_AGE_DMI_perc
                Else
                    .Cells(DMI_perc_Row_Index, WrkIndex).Value = RM.GetString("N/A")
                End If
                If Snap_AGE_DMI_perc >= 0 Then
                    .Cells(DMI_perc_Row_Index, SnapIndex).CellType = Decimal3Cell
                    .Cells(DMI_perc_Row_Index, SnapIndex).Value = Snap_AGE_DMI_perc
                Else
                    .Cells(DMI_perc_Row_Index, SnapIndex).Value = RM.GetString("N/A")
                End If

                row_index = row_index + 1
                ' The PredDMI_NRC row is always filled. Whether it shows depends only on the
                ' animal type, as set just below.
                .Cells(NRC_DMI_Row_Index, 0).Value = RM.GetString("Predicted DMI (NRC)")
                If RM.GetString("Predicted DMI (NRC)").Length > Longest_Feed_ID_Str.Length Then Longest_Feed_ID_Str = RM.GetString("Predicted DMI (NRC)")
                .Cells(NRC_DMI_Row_Index, SnapIndex).CellType = Decimal3Cell
                .Cells(NRC_DMI_Row_Index, SnapIndex).Value = DisplayWeight(snapshotC.PredDMI_NRC)
                fpRecipe.Sheets(0).Rows(NRC_DMI_Row_Index).Locked = True
                .Cells(NRC_DMI_Row_Index, WrkIndex).CellType = Decimal3Cell
                .Cells(NRC_DMI_Row_Index, WrkIndex).Value = DisplayWeight(workingC.PredDMI_NRC)
                fpRecipe.Sheets(0).Rows(NRC_DMI_Row_Index).Locked = True

                ' Only lactating dairy cows see the PredDMI_NRC row. It is hidden for other animal
                ' types and when there is no working ration.
                If Not IsNothing(workingC) Then
                    If workingC.AnimalType = "Lactating Dairy Cow" Then
                        fpRecipe.Sheets(0).Rows(NRC_DMI_Row_Index).Visible = True
                    Else
                        fpRecipe.Sheets(0).Rows(NRC_DMI_Row_Index).Visible = False
                    End If
                Else
                    fpRecipe.Sheets(0).Rows(NRC_DMI_Row_Index).Visible = False
                End If

                'dev note:  need to adjust interface for dairy v. beef
                row_index = row_index + 1
                ' TotalsRow + 5 is an empty, locked separator between the DMI rows and the water
                ' rows.
                fpRecipe.Sheets(0).Rows(TotalsRow + 5).Locked = True


                row_index = row_index + 1
                Dim Wrk_perc_Index, Snap_perc_Index As Integer
                ' In both water rows, the first of the two columns receives the snapshot intake
                ' and the next column the working intake. The pair starts at 1 when DM amounts are
                ' shown, otherwise at 3.
                If My.Settings.Show_Recipes_Amt_DM Then
                    Wrk_perc_Index = 1 : Snap_perc_Index = 2
                Else
                    Wrk_perc_Index = 3 : Snap_perc_Index = 4
                End If

                ' Drinking water intake is written as text pre-formatted to one decimal after unit
                ' conversion. Its label also counts towards the column 0 width.
                .Cells(DWI_Row_Index, 0).Value = RM.GetString("Drinking Water Intake") & " (" & RM.GetString("AF") & ")"
                If .Cells(DWI_Row_Index, 0).Text.Length > Longest_Feed_ID_Str.Length Then Longest_Feed_ID_Str = .Cells(DWI_Row_Index, 0).Text
                .Cells(DWI_Row_Index, 0).ColumnSpan = 1
                If Not IsNothing(workingC) Then
                    .Cells(DWI_Row_Index, Wrk_perc_Index).CellType = Decimal1Cell
                    .Cells(DWI_Row_Index, Wrk_perc_Index).Text = Format(DisplayWeight(snapshotC.GIT.Predicted_Free_Water_Intake), "0.0")
                    .Cells(DWI_Row_Index, Wrk_perc_Index + 1).CellType = Decimal1Cell
                    .Cells(DWI_Row_Index, Wrk_perc_Index + 1).Text = Format(DisplayWeight(workingC.GIT.Predicted_Free_Water_Intake), "0.0")
                Else
                    .Cells(DWI_Row_Index, Wrk_perc_Index).Text = ""
                    .Cells(DWI_Row_Index, Wrk_perc_Index + 1).Text = ""
                End If
                fpRecipe.Sheets(0).Rows(DWI_Row_Index).Locked = True

                row_index = row_index + 1
                ' Total water intake follows the same layout as drinking water: the snapshot value
                ' on the left and the working value on its right.
                .Cells(TWI_Row_Index, 0).Value = RM.GetString("Total Water Intake") & " (" & RM.GetString("AF") & ")"
                If .Cells(TWI_Row_Index, 0).Text.Length > Longest_Feed_ID_Str.Length Then Longest_Feed_ID_Str = .Cells(TWI_Row_Index, 0).Text
                .Cells(TWI_Row_Index, 0).ColumnSpan = 1
                If Not IsNothing(workingC) Then
                    .Cells(TWI_Row_Index, Wrk_perc_Index).CellType = Decimal1Cell
                    .Cells(TWI_Row_Index, Wrk_perc_Index).Text = Format(DisplayWeight(snapshotC.GIT.Total_Water_Intake), "0.0")
                    .Cells(TWI_Row_Index, Wrk_perc_Index + 1).CellType = Decimal1Cell
                    .Cells(TWI_Row_Index, Wrk_perc_Index + 1).Text = Format(DisplayWeight(workingC.GIT.Total_Water_Intake), "0.0")
                Else
                    .Cells(TWI_Row_Index, Wrk_perc_Index).Text = ""
                    .Cells(TWI_Row_Index, Wrk_perc_Index + 1).Text = ""
                End If
                fpRecipe.Sheets(0).Rows(TWI_Row_Index).Locked = True

                row_index = row_index + 1
                ' The water source name goes in the first value column. When the working ration
                ' has no water source, the localized "None" is shown.
                .Cells(Water_Source_Row_Index, 0).Value = RM.GetString("Water Source") & ":"
                'Check for Nothing because a species may be loaded without a water source.
                If Not IsNothing(workingC.WaterSource) Then
                    .Cells(Water_Source_Row_Index, Wrk_perc_Index).Value = workingC.WaterSource.Name
                Else
                    .Cells(Water_Source_Row_Index, Wrk_perc_Index).Value = RM.GetString("None")
                End If
                fpRecipe.Sheets(0).Rows(Water_Source_Row_Index).Locked = True

                row_index = row_index + 1
                ' The two-state button shows ON or OFF in its text. Its value (1 or 0) mirrors
                ' workingC.Use_WaterSource, and it is locked at 0 when no water source exists.
                Dim Water_Source_Btn As New ButtonCellType
                Water_Source_Btn.TwoState = True
                Water_Source_Btn.Text = RM.GetString("Water Source") & ":  " & RM.GetString("OFF")
                Water_Source_Btn.TextDown = RM.GetString("Water Source") & ":  " & RM.GetString("ON")
                .Cells(Water_Source_Button_Row_Index, 0).CellType = Water_Source_Btn
                ' The toggle's row index is kept in a form-level field so other handlers can find
                ' the button without recomputing the offset.
                Water_Source_Button_Row = Water_Source_Button_Row_Index
                If Not IsNothing(workingC.WaterSource) Then
                    If workingC.Use_WaterSource = True Then
                        .Cells(Water_Source_Button_Row_Index, 0).Value = 1
                    Else
                        .Cells(Water_Source_Button_Row_Index, 0).Value = 0
                    End If
                    .Cells(Water_Source_Button_Row_Index, 0).Locked = False
                Else
                    .Cells(Water_Source_Button_Row_Index, 0).Value = 0
                    .Cells(Water_Source_Button_Row_Index, 0).Locked = True
                End If

                ' Tags are cleared from every row up to the toggle row, which also removes the
                ' "Auto Search" tag set on the prompt row during this call.
                For I = 0 To Water_Source_Button_Row_Index
                    fpRecipe.Sheets(0).Rows(I).Tag = ""
                Next I
                ' At this point row_index equals TotalsRow + 9, so the toggle row is the one
                ' tagged "Last Row".
                fpRecipe.Sheets(0).Rows(row_index).Tag = "Last Row"
                'make the others "Locked" rows (+ white background?)
                ZEROROW = fpRecipe.Sheets(0).Rows.Count - 1
                ' ZEROROW was taken from the row count before padding was added, so it points at
                ' the toggle row. That row and every padding row after it get a blank label and
                ' are locked. Column visibility is then re-applied from the settings, which
                ' replaces the temporary choices made when widths were first set.
                If Reformat Then
                    .Columns(0).Visible = True
                    ' Snapshot columns 1 and 3 appear only when Recipes_Show_Snapshot_Columns is
                    ' on. Otherwise only the working amount columns 2 and 4 can show, each
                    ' controlled by its own DM or AF setting.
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
                    ' Thirty extra rows pad the bottom of the sheet so the grid area below the
                    ' data is filled with locked blank rows.
                    .Rows.Count += 30
                    .Rows(ZEROROW - 1).Locked = True
                    For i = ZEROROW To .Rows.Count - 1
                        .Rows(i).Label = " "
                        .Rows(i).Locked = True
                    Next i
                    .Columns(0).Locked = True
                    .Rows(.Rows.Count - 2).Locked = True
                End If
                ' The cursor starts on the first feed's working amount, in DM or AF according to
                ' which amounts are shown.
                If My.Settings.Show_Recipes_Amt_DM Then
                    .SetActiveCell(0, 2)
                Else
                    .SetActiveCell(0, 4)
                End If
                If Reformat Then
                    ' Final widths: column 0 from the longest label, columns 1 to 4 at 1.02 times
                    ' their preferred width, and columns 5, 6 and 12 at 1.25 times. Column 7 sets
                    ' the shared width for the constraint columns, so columns 8 to 11 are skipped
                    ' in the loop.
                    For I = 0 To 12
                        Select Case I
                            Case 0
                                ' The width is estimated from the character count times the grid's
                                ' font size. For example, a 20-character label at size 9 gives
                                ' 1.02 × 20 × 9 = 183.6.
                                fpRecipe.Sheets(0).Columns(0).Width = 1.02 * Longest_Feed_ID_Str.Length * fpRecipe.Font.Size
                            Case 1 To 4
                                fpRecipe.Sheets(0).Columns(I).Width = 1.02 * fpRecipe.Sheets(0).Columns(I).GetPreferredWidth
                            Case 7
                                ' totopt is 35 plus 1.5 times the preferred widths of the visible
                                ' constraint groups, spread evenly across their columns. For
                                ' example, with both groups visible and preferred widths of 60 and
                                ' 80, totopt is 35 + 90 + 120 = 245, and each of the four columns
                                ' becomes CInt(61.25) = 61.
                                Dim totopt As Single = 35
                                If My.Settings.Recipes_Show_Opt_FCs_DM = True And My.Settings.Recipes_Show_Opt_FCs_AF = True Then
                                    totopt = totopt + 1.5 * fpRecipe.Sheets(0).Columns(8).GetPreferredWidth()
                                    totopt = totopt + 1.5 * fpRecipe.Sheets(0).Columns(10).GetPreferredWidth()
                                ElseIf My.Settings.Recipes_Show_Opt_FCs_DM Then
                                    totopt = totopt + 1.5 * fpRecipe.Sheets(0).Columns(8).GetPreferredWidth()
                                Else
                                    totopt = totopt + 1.5 * fpRecipe.Sheets(0).Columns(10).GetPreferredWidth()
                                End If
                                ' The checkbox column itself is fixed at 35, the same amount added
                                ' as a base to totopt.
                                fpRecipe.Sheets(0).Columns(7).Width = 35
                                If My.Settings.Recipes_Show_Opt_FCs_DM = True And My.Settings.Recipes_Show_Opt_FCs_AF = True Then
                                    fpRecipe.Sheets(0).Columns(8).Width = CInt(totopt / 4)
                                    fpRecipe.Sheets(0).Columns(9).Width = CInt(totopt / 4)
                                    fpRecipe.Sheets(0).Columns(10).Width = CInt(totopt / 4)
                                    fpRecipe.Sheets(0).Columns(11).Width = CInt(totopt / 4)

                                ElseIf My.Settings.Recipes_Show_Opt_FCs_DM Then
                                    fpRecipe.Sheets(0).Columns(8).Width = CInt(totopt / 2)
                                    fpRecipe.Sheets(0).Columns(9).Width = CInt(totopt / 2)
                                Else
                                    fpRecipe.Sheets(0).Columns(10).Width = CInt(totopt / 2)
                                    fpRecipe.Sheets(0).Columns(11).Width = CInt(totopt / 2)
                                End If

                            ' Columns 8 to 11 are sized inside the column 7 case, so nothing is
                            ' done for them here.
                            Case 8, 9, 10, 11
                            Case Else
                                fpRecipe.Sheets(0).Columns(I).Width = 1.25 * fpRecipe.Sheets(0).Columns(I).GetPreferredWidth
                        End Select
                    Next I
                    ' Constraint column visibility is applied last. The checkbox column shows when
                    ' either group is on, and each min/max pair follows its own setting.
                    If _
                        My.Settings.Recipes_Show_Opt_FCs_DM = True Or
                        My.Settings.Recipes_Show_Opt_FCs_AF = True Then
                        fpRecipe.ActiveSheet.Columns(7).Visible = True
                    Else
                        fpRecipe.ActiveSheet.Columns(7).Visible = False
                    End If

                    If My.Settings.Recipes_Show_Opt_FCs_DM = True Then
                        fpRecipe.ActiveSheet.Columns(8).Visible = True
                        fpRecipe.ActiveSheet.Columns(9).Visible = True
                    Else
                        fpRecipe.ActiveSheet.Columns(8).Visible = False
                        fpRecipe.ActiveSheet.Columns(9).Visible = False
                    End If

                    If My.Settings.Recipes_Show_Opt_FCs_AF = True Then
                        fpRecipe.ActiveSheet.Columns(10).Visible = True
                        fpRecipe.ActiveSheet.Columns(11).Visible = True
                    Else
                        fpRecipe.ActiveSheet.Columns(10).Visible = False
                        fpRecipe.ActiveSheet.Columns(11).Visible = False
                    End If


                    If My.Settings.Recipes_Show_Cost_Column = True Then
                        fpRecipe.ActiveSheet.Columns(12).Visible = True
                    Else
                        fpRecipe.ActiveSheet.Columns(12).Visible = False
                    End If

                End If

            Else
                ' With no working ration, the grid instead lists the saved recipe named by
                ' RecipeName from the farm database, showing only feed names and percent DM. If
                ' that name is blank, the grid is reset to a single row.
                If Trim(RecipeName) <> "" Then
                    Dim Add_Recipe As clsRecipe
                    Add_Recipe = FarmDB_Get_Recipe(RecipeName)

                    ' Rows are added one per recipe feed, even without Reformat. Row i holds feed
                    ' i, with a locked name and a locked three-decimal percent DM.
                    For i = 0 To Add_Recipe.Feeds.Count - 1
                        fpRecipe.Sheets(0).Rows.Count += 1

                        Feed_ID = Add_Recipe.FeedID(i)  'Get the feed ID
                        .Cells(i, 0).Value = GetFeedName(Feed_ID)
                        .Cells(i, 0).Locked = True

                        .Cells(i, 5).CellType = Decimal3Cell
                        .Cells(i, 5).Value = Add_Recipe.perDM(i)
                        .Cells(i, 5).Locked = True

                        fpRecipe.Sheets(0).Rows(i).Tag = ""
                    Next i

                Else ' Reset the ration
                    fpRecipe.Sheets(0).Rows.Count = 1
                End If

                ' In this read-only view every column is locked, and only the name (0) and percent
                ' DM (5) columns are visible.
                For K = 0 To 13
                    Select Case K
                        Case 0
                            fpRecipe.Sheets(0).Columns(K).Width = 1 * fpRecipe.Sheets(0).Columns(K).GetPreferredWidth
                        Case 1 To 4
                            fpRecipe.Sheets(0).Columns(K).Width = 1.02 * fpRecipe.Sheets(0).Columns(K).GetPreferredWidth
                        Case 7
                            fpRecipe.Sheets(0).Columns(K).Width = 1.4 * fpRecipe.Sheets(0).Columns(K).GetPreferredWidth
                        Case Else
                            fpRecipe.Sheets(0).Columns(K).Width = 1.4 * fpRecipe.Sheets(0).Columns(K).GetPreferredWidth
                    End Select
                    fpRecipe.Sheets(0).Columns(K).Locked = True
                    If K = 0 OrElse K = 5 Then
                        fpRecipe.Sheets(0).Columns(K).Visible = True
                    Else
                        fpRecipe.Sheets(0).Columns(K).Visible = False
                    End If
                Next K

                ' The final row is tagged "Last Row", matching the tag used on the toggle row in
                ' the working-ration layout.
                fpRecipe.Sheets(0).Rows(fpRecipe.Sheets(0).Rows.Count - 1).Tag = "Last Row"

            End If
            ' The snapshot columns 1 and 3 get a grey background on every row, including the
            ' padding rows, to set them apart from the editable working columns.
            For X = 0 To fpRecipe.Sheets(0).Rows.Count - 1
                fpRecipe.Sheets(0).Cells(X, 1).BackColor = Color.WhiteSmoke
                fpRecipe.Sheets(0).Cells(X, 3).BackColor = Color.WhiteSmoke
            Next X
            ' Freezing column 0 keeps the feed names visible while the user scrolls sideways.
            .FrozenColumnCount = 1
        End With

        If Reformat Then
            If fpRecipe.Sheets(0).RowHeader.Visible Then _
                fpRecipe.Sheets(0).RowHeader.Columns(0).Width = 20
        End If

        If Reformat Then
            ' The excess-row setup and column sizing helpers run only after a reformat, because
            ' they depend on the rebuilt layout.
            SetUp_Ration_Excess_Rows()
            Size_Recipes_Columns()
        End If
        ' The auto-search feed list is rebuilt on every call. A new add-feed dialog is created and
        ' wired to Feed_Selected only when there is at least one feed to offer.
        Setup_AutoSearch_Feeds()
        If AutoSearch_FeedIDs.Count > 0 Then
            dlgAddRationFeed = New frmSearchAddRationFeed(AutoSearch_FeedIDs, AutoSearch_Locations)
            dlgAddRationFeed.SetUp()
            AddHandler dlgAddRationFeed.Feed_Selected, AddressOf dlgAddRationFeed_Feed_Selected
        End If

        ' This pairs with the SuspendLayout call at the start. DoEvents then lets the grid repaint
        ' before control returns to the caller.
        fpRecipe.ResumeLayout()
        fpRecipe.Focus()
        Application.DoEvents()

    End Sub

End Class
