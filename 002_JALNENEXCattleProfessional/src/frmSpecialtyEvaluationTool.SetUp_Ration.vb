' Builds the recipe grid on the form with one row per feed in C.Ration.Recipe, setting snapshot
' against working dry-matter and as-fed amounts beside each feed's working price. After the feed
' rows come a blank spacer row, a Total row and thirty locked filler rows. Header labels follow
' the metric setting, and number formats follow each feed's type. SetUp_Ration reads from C,
' snapShotC and Farm, stores TotalRowNum and RationWidth for other code on the form, and calls
' SetUp_Ration_Excess_Rows before layout resumes.
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmSpecialtyEvaluationTool
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Working total dry matter fed, copied from C.TotalDMFed each time SetUp_Ration runs. Both
    ''' working totals on the Total row use it: the DM value directly and the as-fed value through
    ''' Get_TotalAsFed.
    ''' </summary>
    Public TotalDMFed As Single

    ''' <summary>
    ''' Can be called again at any time, because the row count is reset to zero and every header
    ''' cell is reassigned before the grid is rebuilt.
    ''' </summary>
    Public Sub SetUp_Ration()
        'This procedure shows a list of the feeds in the recipe 
        'with their DM and AF Quantities Fed, Cost per Ton, and Feed_ID
        'in the grid at upper-left of READ Tab
        Dim RowCnt As Integer
        ' Index of the last feed row written. Starting at -1 means an empty recipe puts the spacer
        ' row at index 0 and the Total row at index 1.
        Dim NewRowNum As Integer = -1
        Dim tCT As New FarPoint.Win.Spread.CellType.TextCellType
        Dim ListDMWt As New List(Of Single)
        Dim ListAFWt As New List(Of Single)
        Dim DM_CellType, AF_CellType As FarPoint.Win.Spread.CellType.NumberCellType
        Dim FeedDecimalStr As String
        Dim FeedPrice As Single
        Dim ReadGridFeedID As String
        Dim ReadGridFeedType As String
        ' Largest decimal place count across all feed rows, starting at 0. It picks the number
        ' format for the Total row, so totals show as many places as the most precise feed.
        Dim MaxPlaces As Integer
        Dim ms As String = RM.GetString("Feed")
        Dim gct As New FarPoint.Win.Spread.CellType.GeneralCellType
        '-------------------------------------------------------------------------------------------------

        btnSnapToWrk_DM.Picture = My.Resources.Camera

        ' The button text matches the plain header text set further down, so the working DM
        ' heading reads the same whether or not snapshot columns are shown.
        With btnWrkToSnap_DM
            If My.Settings.Metric Then
                .Text = RM.GetString("kg/day") & " " & "(" & RM.GetString("DM") & ")"
            Else
                .Text = RM.GetString("lbs/day") & " " & "(" & RM.GetString("DM") & ")"
            End If
        End With

        btnSnapToWrk_AF.Picture = My.Resources.Camera

        With btnWrkToSnap_AF
            If My.Settings.Metric Then
                .Text = RM.GetString("kg/day") & " " & "(" & RM.GetString("AF") & ")"
            Else
                .Text = RM.GetString("lbs/day") & " " & "(" & RM.GetString("AF") & ")"
            End If
        End With

        fpRecipe.Font = My.Settings.ProgramFont

        ' Layout stays suspended through the bulk cell changes and resumes only after the excess
        ' rows are set up at the end.
        fpRecipe.SuspendLayout()

        TotalDMFed = C.TotalDMFed

        With fpRecipe.Sheets(0)
            .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .SheetCornerStyle.BackColor = Color.WhiteSmoke
            .GrayAreaBackColor = Color.White
            .ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
            .ColumnHeader.DefaultStyle.Renderer = ecr

            ' Column layout: 0 is the frozen feed name, 1 is snapshot DM, 2 is working DM, 3 is
            ' snapshot AF, 4 is working AF, 5 is working price, and 6 is the hidden feed ID that
            ' maps a row back to its feed.
            .Columns.Count = 7
            .Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Columns(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Columns(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Columns(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Columns(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Columns(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .FrozenColumnCount = 1

            .RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
            .RowHeader.Visible = False
            .RowHeader.Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .RowHeader.Columns(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center

            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            .ColumnHeader.Cells(0, 0).Text = RM.GetString("Feed")
            .ColumnHeader.Cells(0, 0).RowSpan = .ColumnHeader.Rows.Count

            .ColumnHeader.Cells(0, 1).CellType = btnSnapToWrk_DM
            .ColumnHeader.Cells(0, 1).RowSpan = .ColumnHeader.Rows.Count
            ' With snapshot columns shown, the working-column header becomes a button cell.
            ' Otherwise the cell type is cleared so the unit text set below displays as an
            ' ordinary header.
            If My.Settings.SpecAnalysisTool_Show_Snapshot_Columns Then
                .ColumnHeader.Cells(0, 2).CellType = btnWrkToSnap_DM
            Else
                .ColumnHeader.Cells(0, 2).CellType = Nothing
                If My.Settings.Metric Then
                    .ColumnHeader.Cells(0, 2).Text = RM.GetString("kg/day") & " " & "(" & RM.GetString("DM") & ")"
                Else
                    .ColumnHeader.Cells(0, 2).Text = RM.GetString("lbs/day") & " " & "(" & RM.GetString("DM") & ")"
                End If
            End If
            .ColumnHeader.Cells(0, 2).RowSpan = .ColumnHeader.Rows.Count

            .ColumnHeader.Cells(0, 3).CellType = btnSnapToWrk_AF
            .ColumnHeader.Cells(0, 3).RowSpan = .ColumnHeader.Rows.Count
            If My.Settings.SpecAnalysisTool_Show_Snapshot_Columns Then
                .ColumnHeader.Cells(0, 4).CellType = btnWrkToSnap_AF
            Else
                .ColumnHeader.Cells(0, 4).CellType = Nothing
                If My.Settings.Metric Then
                    .ColumnHeader.Cells(0, 4).Text = RM.GetString("kg/day") & " " & "(" & RM.GetString("AF") & ")"
                Else
                    .ColumnHeader.Cells(0, 4).Text = RM.GetString("lbs/day") & " " & "(" & RM.GetString("AF") & ")"
                End If
            End If
            .ColumnHeader.Cells(0, 4).RowSpan = .ColumnHeader.Rows.Count
            If My.Settings.Metric Then
                .ColumnHeader.Cells(0, 5).Text = RM.GetString("Cost") & " " & "(" & My.Settings.CurrencyUnits & RM.GetString("/MT") & ")"
            Else
                .ColumnHeader.Cells(0, 5).Text = RM.GetString("Cost") & " " & "(" & My.Settings.CurrencyUnits & RM.GetString("/Ton") & ")"
            End If
            .ColumnHeader.Cells(0, 6).Text = RM.GetString("Feed-ID")
            .Columns(6).Visible = False

            .ColumnHeader.Rows(0).Height = 50
            ' Clearing the rows first lets the grid be rebuilt from scratch on each call.
            .Rows.Count = 0
            For RowCnt = 0 To C.Ration.Recipe.Feeds.Count - 1
                .Rows.Count = .Rows.Count + 1
                NewRowNum = RowCnt
                ReadGridFeedID = C.Ration.Recipe.FeedID(RowCnt)
                FeedPrice = Farm(ReadGridFeedID).WorkingPrice
                ' Composite feeds are classed as Composite whatever their FeedType. Other types
                ' are matched by substring in order, so a type containing both "Forage" and
                ' "Min/Vit" counts as Forage, and additives share the MinVit formatting.
                If Not Farm(ReadGridFeedID).IsComposite Then
                    ReadGridFeedType = Farm(ReadGridFeedID).FeedType
                    If ReadGridFeedType.Contains("Forage") Then
                        ReadGridFeedType = "Forage"
                    ElseIf ReadGridFeedType.Contains("Min/Vit") Then
                        ReadGridFeedType = "MinVit"
                    ElseIf ReadGridFeedType.Contains("Additive") Then
                        ReadGridFeedType = "MinVit"
                    Else
                        ReadGridFeedType = "Conc"
                    End If
                Else
                    ReadGridFeedType = "Composite"
                End If

                ' Names longer than Recipes_Grid_Max_Feed_Length are cut to that many leading
                ' characters. For example, with a limit of 20, a 25-character name shows its first
                ' 20 characters.
                If GetSimplestFeedID(ReadGridFeedID).Length <= My.Settings.Recipes_Grid_Max_Feed_Length Then
                    .Cells(RowCnt, 0).Value = GetSimplestFeedID(ReadGridFeedID)
                    If GetSimplestFeedID(ReadGridFeedID).Length > ms.Length Then ms = GetSimplestFeedID(ReadGridFeedID)
                Else
                    .Cells(RowCnt, 0).Value = GetSimplestFeedID(ReadGridFeedID).Substring(0, My.Settings.Recipes_Grid_Max_Feed_Length)
                    If ms.Length < My.Settings.Recipes_Grid_Max_Feed_Length Then ms = GetSimplestFeedID(ReadGridFeedID).Substring(0, My.Settings.Recipes_Grid_Max_Feed_Length)
                End If

                .Cells(RowCnt, 0).Locked = True

                Select Case ReadGridFeedType
                    Case "Forage"
                        FeedDecimalStr = My.Settings.ForagesDecimalStr
                    Case "Conc"
                        FeedDecimalStr = My.Settings.ConcDecimalStr
                    Case "MinVit"
                        FeedDecimalStr = My.Settings.MinVitDecimalStr
                    Case "Composite"
                        FeedDecimalStr = My.Settings.CompositesDecimalStr
                    Case Else
                        FeedDecimalStr = My.Settings.MinVitDecimalStr
                End Select
                ' Maps the format string to a cell type, and any string other than the five listed
                ' gets six places. Example: a forage row with "0.0" and a mineral row with "0.000"
                ' leave MaxPlaces at 3. A "0" row never raises it.
                Select Case FeedDecimalStr
                    Case "0"
                        DM_CellType = Decimal0Cell
                    Case "0.0"
                        DM_CellType = Decimal1Cell
                        If MaxPlaces < 1 Then MaxPlaces = 1
                    Case "0.00"
                        DM_CellType = Decimal2Cell
                        If MaxPlaces < 2 Then MaxPlaces = 2
                    Case "0.000"
                        DM_CellType = Decimal3Cell
                        If MaxPlaces < 3 Then MaxPlaces = 3
                    Case "0.0000"
                        DM_CellType = Decimal4Cell
                        If MaxPlaces < 4 Then MaxPlaces = 4
                    Case "0.00000"
                        DM_CellType = Decimal5Cell
                        If MaxPlaces < 5 Then MaxPlaces = 5
                    Case Else
                        DM_CellType = Decimal6Cell
                        If MaxPlaces < 6 Then MaxPlaces = 6
                End Select
                ' All four amount columns share the row's precision, while the cost column always
                ' uses two decimals.
                .Cells(RowCnt, 1).CellType = DM_CellType
                .Cells(RowCnt, 2).CellType = DM_CellType
                .Cells(RowCnt, 3).CellType = DM_CellType
                .Cells(RowCnt, 4).CellType = DM_CellType
                .Cells(RowCnt, 5).CellType = Decimal2Cell
                ' Snapshot columns 1 and 3 are locked. Working columns 2 and 4 and the price in
                ' column 5 stay editable.
                .Cells(RowCnt, 1).Value = DisplayWeight(snapShotC.Ration.DMFed(ReadGridFeedID))
                .Cells(RowCnt, 1).Locked = True
                .Cells(RowCnt, 2).Value = DisplayWeight(C.Ration.DMFed(ReadGridFeedID))
                .Cells(RowCnt, 2).Locked = False
                .Cells(RowCnt, 3).Value = DisplayWeight(snapShotC.Ration.AsFed(ReadGridFeedID))
                .Cells(RowCnt, 3).Locked = True
                .Cells(RowCnt, 4).Value = DisplayWeight(C.Ration.AsFed(ReadGridFeedID))
                .Cells(RowCnt, 4).Locked = False
                .Cells(RowCnt, 5).Value = DisplayPerTon(FeedPrice)
                .Cells(RowCnt, 5).CellPadding = New FarPoint.Win.Spread.CellPadding(0, 0, 10, 0)
                .Cells(RowCnt, 5).Locked = False
                ' The full feed ID is kept in the hidden column because column 0 may show a
                ' simplified or truncated name.
                .Cells(RowCnt, 6).Value = ReadGridFeedID

                ' The first matching branch sets the name color. For composites, DarkRed applies
                ' when Feed_Password_Present returns False, when the source is one particular
                ' foreign source, or when Display_Formula is False. Otherwise DarkGreen marks
                ' another user's source and Blue the current user's own. Non-composites are Purple
                ' when their name equals SelectedEvaluation, otherwise Black.
                If ReadGridFeedType = "Composite" Then
                    If Not Feed_Password_Present(Farm(ReadGridFeedID).PWD) Then
                        .Cells(RowCnt, 0).ForeColor = Color.DarkRed '<-- color for password-protected composite (forms with passwords have blue text in UserControl1)
                    ElseIf (Farm(ReadGridFeedID).Source <> My.Settings.UserID) And (Farm(ReadGridFeedID).Source = "BELTANIX") Then
                        .Cells(RowCnt, 0).ForeColor = Color.DarkRed '<-- color for password-protected composite (forms with passwords have blue text in UserControl1)
                    ElseIf (Not Farm(ReadGridFeedID).Display_Formula) Then
                        .Cells(RowCnt, 0).ForeColor = Color.DarkRed '<-- color for password-protected composite (forms with passwords have blue text in UserControl1)
                    ElseIf Farm(ReadGridFeedID).Source <> My.Settings.UserID Then   'If the Feed Source is not the current User-id, change the default font color for this feed to Green.
                        .Cells(RowCnt, 0).ForeColor = Color.DarkGreen
                    Else
                        .Cells(RowCnt, 0).ForeColor = Color.Blue
                    End If
                ElseIf GetFeedName(ReadGridFeedID) = SelectedEvaluation Then
                    .Cells(RowCnt, 0).ForeColor = Color.Purple
                Else
                    .Cells(RowCnt, 0).ForeColor = Color.Black
                End If

                .RowHeader.Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Rows(RowCnt).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
                ' Feed rows get an empty tag while the Total row is tagged "Last Row", so row tags
                ' tell the two apart.
                .Rows(RowCnt).Tag = ""
            Next

            ' Total row precision follows the most precise feed row rather than any one feed's
            ' type.
            Select Case MaxPlaces
                Case 0
                    AF_CellType = Decimal0Cell
                Case 1
                    AF_CellType = Decimal1Cell
                Case 2
                    AF_CellType = Decimal2Cell
                Case 3
                    AF_CellType = Decimal3Cell
                Case 4
                    AF_CellType = Decimal4Cell
                Case 5
                    AF_CellType = Decimal5Cell
                Case Else
                    AF_CellType = Decimal6Cell
            End Select

            ' A blank spacer row with every visible cell locked separates the feeds from the
            ' total.
            .Rows.Count = .Rows.Count + 1
            NewRowNum = NewRowNum + 1
            .Cells(NewRowNum, 0).Locked = True
            .Cells(NewRowNum, 1).Locked = True
            .Cells(NewRowNum, 2).Locked = True
            .Cells(NewRowNum, 3).Locked = True
            .Cells(NewRowNum, 4).Locked = True
            .Cells(NewRowNum, 5).Locked = True

            .Rows.Count = .Rows.Count + 1
            NewRowNum = NewRowNum + 1
            ' The Total row always lands two rows past the last feed, and its index is kept in
            ' TotalRowNum for use outside this block.
            TotalRowNum = NewRowNum
            .Cells(NewRowNum, 0).Value = RM.GetString("Total") '"Total"
            If RM.GetString("Total").Length > ms.Length Then ms = RM.GetString("Total")
            .Cells(NewRowNum, 1).CellType = AF_CellType
            .Cells(NewRowNum, 2).CellType = AF_CellType
            .Cells(NewRowNum, 3).CellType = AF_CellType
            .Cells(NewRowNum, 4).CellType = AF_CellType
            .Cells(NewRowNum, 5).CellType = TextCell
            ' Snapshot totals come from snapShotC and working totals from the TotalDMFed field.
            ' Each recipe's Get_TotalAsFed derives the as-fed total from its DM total.
            .Cells(NewRowNum, 1).Value = DisplayWeight(snapShotC.TotalDMFed)
            .Cells(NewRowNum, 2).Value = DisplayWeight(TotalDMFed)
            .Cells(NewRowNum, 3).Value = DisplayWeight(snapShotC.Ration.Recipe.Get_TotalAsFed(snapShotC.TotalDMFed))
            .Cells(NewRowNum, 4).Value = DisplayWeight(C.Ration.Recipe.Get_TotalAsFed(TotalDMFed))
            .Cells(NewRowNum, 5).Value = ""
            .Cells(NewRowNum, 0).Locked = True
            .Cells(NewRowNum, 1).Locked = True
            ' On the Total row, only the working DM and AF cells are left unlocked.
            .Cells(NewRowNum, 2).Locked = False
            .Cells(NewRowNum, 3).Locked = True
            .Cells(NewRowNum, 4).Locked = False
            .Cells(NewRowNum, 5).Locked = True
            .Rows(NewRowNum).Tag = "Last Row"

            ' Thirty filler rows follow the total. The spacer row is locked, and the loop gives
            ' the Total row and every filler row a blank label and a row-level lock.
            .Rows.Count = .Rows.Count + 30

            .Rows(TotalRowNum - 1).Locked = True
            For r As Integer = TotalRowNum To .Rows.Count - 1
                .Rows(r).Label = " "
                .Rows(r).Locked = True
            Next

            ' Widths come from each column's preferred width. Snapshot columns that are not shown
            ' are hidden with zero width, so they add nothing to RationWidth.
            .Columns(0).Width = 1 * .Columns(0).GetPreferredWidth 'Changed resize factor from 1.2 to 1.0
            If My.Settings.SpecAnalysisTool_Show_Snapshot_Columns Then
                .Columns(1).Visible = True
                .Columns(1).Width = 1.1 * .Columns(1).GetPreferredWidth
            Else
                .Columns(1).Visible = False
                .Columns(1).Width = 0
            End If
            .Columns(2).Width = 1.1 * .Columns(2).GetPreferredWidth
            If My.Settings.SpecAnalysisTool_Show_Snapshot_Columns Then
                .Columns(3).Visible = True
                .Columns(3).Width = 1.1 * .Columns(3).GetPreferredWidth
            Else
                .Columns(3).Visible = False
                .Columns(3).Width = 0
            End If
            .Columns(4).Width = 1.1 * .Columns(4).GetPreferredWidth
            .Columns(5).Width = 1.1 * .Columns(5).GetPreferredWidth
            ' RationWidth sums columns 0 to 5 only, leaving out the hidden feed ID column.
            RationWidth = 0
            For ColNum As Integer = 0 To 5
                RationWidth += .Columns(ColNum).Width
            Next

        End With

        ' Runs while layout is still suspended, so its row changes join the same layout pass.
        SetUp_Ration_Excess_Rows()

        fpRecipe.ResumeLayout()

        ' Focus moves to the grid, and DoEvents lets pending window messages, such as repaints,
        ' run before the method returns.
        fpRecipe.Focus()
        Application.DoEvents()

    End Sub

End Class
