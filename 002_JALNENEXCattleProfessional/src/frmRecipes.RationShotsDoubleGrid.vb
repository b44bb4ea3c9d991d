' Builds the Ration Shots tab of the recipe form from the RationShots list. It fills two grids: a
' feed grid with one column per shot, a button row on top and one row per feed found in any shot,
' and an outputs grid with one row per output shown by at least one shot, its values coloured by
' their target ranges. SetUp_RationShots_Double_Grid fills both grids, then calls the excess-row
' helpers, which pad each sheet with blank locked rows until it fills its visible area.
' Reset_RationShots shows the empty state instead. Clicking a shot's button copies that shot into
' the farm database as the working cattle group and rebuilds the recipe and output views.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region "Ration Shots functions"
    ''' <summary>
    ''' Rebuilds both grids from scratch for the current RationShots list. Column i in each grid is
    ''' ration shot i, which the button handler relies on when it maps a clicked column back to a
    ''' shot.
    ''' </summary>
    Public Sub SetUp_RationShots_Double_Grid()

        Dim RationShotFeed As clsFeed, RationShotComposite As clsComposite,
            Is_Composite As Boolean, FeedID As String

        ' Multiplier on each column's preferred width, so a preferred width of 80 becomes 100,
        ' leaving room beyond the widest content.
        Const collWidth As Double = 1.25

        ' Set for the duration of the rebuild; the method's last line clears it.
        RS_SettingUp = True

        ' With no shots there is nothing to lay out, so the tab is switched to its empty state and
        ' neither grid is touched.
        If RationShots.Count = 0 Then 'No ration shots added from this screen yet
            Reset_RationShots()
            Exit Sub
        End If

        Dim n As Integer = RationShots.Count

        ' FeedIDs, FeedNames and FeedGroups are parallel lists: index k of each describes the same
        ' feed, and feed grid row k+1 shows it.
        Dim FeedIDs As New List(Of String)
        Dim FeedNames As New List(Of String)
        Dim FeedGroups As New List(Of String)

        Dim RationShot As clsCattle

        Dim Name As String
        Dim Value As Single, DMBasis As Boolean

        ' The saved basis decides which radio button starts checked and whether feed amounts are
        ' read below as dry matter or as as-fed.
        DMBasis = My.Settings.RationShots_DM_Basis

        fp_RS_Outputs.Visible = True
        splRationShots.Panel2Collapsed = False

        radRS_DM_Basis.Text = RM.GetString("Dry Matter")
        radRS_AF_Basis.Text = RM.GetString("As-Fed")

        If DMBasis Then
            radRS_DM_Basis.Checked = True
            radRS_AF_Basis.Checked = False
        Else
            radRS_AF_Basis.Checked = True
            radRS_DM_Basis.Checked = False
        End If

        btnPrintRationShots.Text = RM.GetString("Print Ration Shots")

        'First, create the list of feeds vertically, so first, set the basics of the sheets.  
        Dim Feed_Group As String, DecimalStr As String

        ' Collects the union of feeds over all shots in first-seen order, so a feed used by only
        ' one shot still gets a row. Shots whose recipe is Nothing or empty add nothing.
        For i As Integer = 0 To RationShots.Count - 1

            RationShot = RationShots.Item(i)
            With RationShot

                If .Ration.Recipe IsNot Nothing Then

                    If .Ration.Recipe.Feeds.Count > 0 Then
                        For j As Integer = 0 To .Ration.Recipe.Feeds.Count - 1

                            ' Any recipe entry that is not a clsFeed is cast to clsComposite and
                            ' grouped under "Composite", whatever its contents.
                            If TypeOf .Ration.Recipe.Feeds(j) Is clsFeed Then
                                RationShotFeed = CType(.Ration.Recipe.Feeds(j), clsFeed)
                                Feed_Group = RationShotFeed.FeedType
                                Is_Composite = False
                            Else
                                RationShotComposite = CType(.Ration.Recipe.Feeds(j), clsComposite)
                                Feed_Group = "Composite"
                                Is_Composite = True
                            End If

                            If Not Is_Composite Then
                                FeedID = RationShotFeed.ID
                                Name = RationShotFeed.Name
                            Else
                                FeedID = RationShotComposite.ID
                                Name = RationShotComposite.Name
                            End If

                            ' A feed ID already seen keeps the name and group from the shot where
                            ' it first appeared; later occurrences are skipped.
                            If Not FeedIDs.Contains(FeedID) Then
                                FeedIDs.Add(FeedID)
                                FeedNames.Add(Name)
                                FeedGroups.Add(Feed_Group)
                            End If
                        Next
                    End If
                End If
            End With
        Next i

        fp_RS_Groups.FocusRenderer = noFocus
        fp_RS_Outputs.FocusRenderer = noFocus

        fp_RS_Groups.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded

        With fp_RS_Groups.ActiveSheet
            .ColumnHeader.Visible = False
            .RowHeader.Visible = True

            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            .RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
            .RowHeader.DefaultStyle.Renderer = erhr

            ' One column per shot and one extra row at the top for the shot buttons, so three
            ' shots sharing five distinct feeds give a sheet of 6 rows by 3 columns.
            .Columns.Count = n
            .Rows.Count = 1 + FeedIDs.Count

            If FeedIDs.Count > 0 Then
                For j As Integer = 0 To FeedIDs.Count - 1
                    ' The row label shows the simplified ID, while the Tag keeps the full ID that
                    ' the value lookup below and the padding helper depend on.
                    .Rows(j + 1).Label = GetSimplestFeedID(FeedIDs(j))
                    .Rows(j + 1).Tag = FeedIDs(j)
                Next j
            End If


            ' Row 0 of each column becomes a push button named after the shot; clicking it raises
            ' fp_RS_Groups_ButtonClicked for that column.
            For i As Integer = 0 To RationShots.Count - 1
                Dim btn As New FarPoint.Win.Spread.CellType.ButtonCellType
                btn.Text = RationShots(i).Name
                btn.TwoState = False
                .Cells(0, i).CellType = btn
                .Cells(0, i).Tag = CStr(i)

                Dim ItemNote As String
                ' Any exception while reading the notes is treated as no note, so a bad note does
                ' not stop the grid from being built.
                Try
                    ItemNote = RationShots.Item(i).Notes
                Catch ex As Exception
                    ItemNote = ""
                End Try
                ' An empty note gets the popup style with no text; a non-empty one is shown as a
                ' sticky note with a small green indicator.
                If ItemNote = "" Then
                    .Cells(0, i).NoteStyle = FarPoint.Win.Spread.NoteStyle.PopupNote
                    .Cells(0, i).Note = ""
                Else
                    .Cells(0, i).NoteStyle = FarPoint.Win.Spread.NoteStyle.StickyNote
                    .Cells(0, i).NoteIndicatorColor = Color.Green
                    .Cells(0, i).NoteIndicatorSize = New Size(7, 7)
                    .Cells(0, i).Note = ItemNote
                End If

                RationShot = RationShots.Item(i)
                ' A shot whose recipe is Nothing or has no feeds leaves rows 1 onward in its
                ' column unset rather than marking them N/A.
                If RationShots.Item(i).Ration.Recipe IsNot Nothing AndAlso RationShots.Item(i).Ration.Recipe.Feeds.Count > 0 Then
                    ' Rows start at 1 to skip the button row, so row j reads its feed group from
                    ' FeedGroups(j - 1).
                    For j As Integer = 1 To .Rows.Count - 1
                        FeedID = .Rows(j).Tag
                        ' Both bases are computed from the shot's TotalDMFed. A feed missing from
                        ' this shot's recipe gets -1, so it shows as N/A rather than as a zero
                        ' amount.
                        If RationShot.Ration.Recipe.ContainsFeed(FeedID) Then
                            If DMBasis Then
                                Value = RationShot.Ration.Recipe.Get_DMamt(FeedID, RationShot.TotalDMFed)
                            Else
                                Value = RationShot.Ration.Recipe.Get_AFamt(FeedID, RationShot.TotalDMFed)
                            End If
                        Else
                            Value = -1
                        End If

                        ' Zero is a real amount and is formatted like any other; only the -1
                        ' marker falls through to N/A.
                        If Value >= 0 Then
                            ' The checks run in order, so a group name containing both "Forage"
                            ' and "Min/Vit" counts as forage. Additives are shown with minerals. A
                            ' name that matches no test and is not exactly "Composite" is treated
                            ' as a concentrate.
                            If FeedGroups(j - 1).Contains("Forage") Then
                                Feed_Group = "Forage"
                            ElseIf FeedGroups(j - 1).Contains("Min/Vit") Then
                                Feed_Group = "MinVit"
                            ElseIf FeedGroups(j - 1).Contains("Additive") Then   'this will take care of dry yeast, inoculants, mold inhibitor, etc. which we group with minerals for display purposes
                                Feed_Group = "MinVit"
                            ElseIf FeedGroups(j - 1) = "Composite" Then
                                Feed_Group = "Composite"
                            Else
                                Feed_Group = "Conc"
                            End If

                            ' Each display group has its own decimal format string in the
                            ' settings, so the precision of a shown amount depends on the feed's
                            ' group.
                            Select Case Feed_Group
                                Case "Forage"
                                    DecimalStr = My.Settings.ForagesDecimalStr
                                Case "Conc"
                                    DecimalStr = My.Settings.ConcDecimalStr
                                Case "MinVit"
                                    DecimalStr = My.Settings.MinVitDecimalStr
                                Case "Composite"
                                    DecimalStr = My.Settings.CompositesDecimalStr
                                Case Else
                                    DecimalStr = My.Settings.MinVitDecimalStr
                            End Select

                            ' Each amount cell gets its own text cell type and holds the already
                            ' formatted string, centred and locked.
                            .Cells(j, i).CellType = New FarPoint.Win.Spread.CellType.TextCellType
                            .Cells(j, i).Text = Format(DisplayWeight(Value), DecimalStr)
                            .Cells(j, i).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                            .Cells(j, i).Locked = True
                        Else
                            .Cells(j, i).Text = RM.GetString("N/A")
                            .Cells(j, i).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                            .Cells(j, i).Locked = True
                        End If
                    Next j
                End If
            Next i

            ' Sized after every cell is filled, so the preferred width reflects the longest button
            ' caption or amount in each column.
            For i As Integer = 0 To .Columns.Count - 1
                .Columns(i).Width = collWidth * .Columns(i).GetPreferredWidth
            Next i

            ' Padding runs after the real rows exist, since it counts tagged rows to decide how
            ' many blank rows to add.
            SetUp_RS_Group_Excess_Rows()
            AppearanceFunctions.ExtendColumn(fp_RS_Groups, -1, 0, False)

            ' The row header only grows, to 105 percent of its preferred width, and is never
            ' shrunk here.
            If .RowHeader.Columns(0).Width < 1.05 * .RowHeader.Columns(0).GetPreferredWidth Then
                .RowHeader.Columns(0).Width = 1.05 * .RowHeader.Columns(0).GetPreferredWidth
            End If
        End With

        'Now onto ration outputs.  Here, we can't set up the columns until they've been filtered horizontally, so for now, just 
        'make sure that any unhidden output appears once at the beginning of the output list.
        Dim numUnhid As Integer = 0, resultRow As Integer = -1
        ' OpList holds output names in the order of the first shot's outputs; its index k is also
        ' the row index in the outputs grid.
        Dim OpList As New List(Of String)

        fp_RS_Outputs.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded

        With fp_RS_Outputs.ActiveSheet
            .ColumnHeader.Visible = True
            .RowHeader.Visible = True

            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            .RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
            .RowHeader.DefaultStyle.Renderer = ecr

            .Columns.Count = n

            ' An output is listed if the first shot shows it. When there are several shots, it is
            ' also listed if any other shot has a visible output of the same name. Outputs that
            ' exist only in later shots are never considered, because the scan walks the first
            ' shot's list.
            For k = 0 To RationShots.Item(0).RecipeOutputs.Count - 1
                If RationShots.Item(0).RecipeOutputs(k).Visible Then
                    numUnhid = numUnhid + 1
                    OpList.Add(RationShots.Item(0).RecipeOutputs(k).Output)
                ElseIf RationShots.Count > 1 Then
                    Dim opName As String = RationShots.Item(0).RecipeOutputs(k).Output
                    Dim fnd As Boolean = False
                    For i As Integer = 1 To RationShots.Count - 1
                        RationShot = RationShots.Item(i)
                        For j As Integer = 0 To RationShot.RecipeOutputs.Count - 1
                            If RationShot.RecipeOutputs(j).Output = opName Then
                                If RationShot.RecipeOutputs(j).Visible Then
                                    fnd = True
                                    Exit For
                                End If
                            End If
                        Next j
                        ' Stops at the first shot that shows the output, so the output is added
                        ' once even if several shots show it.
                        If fnd Then
                            numUnhid = numUnhid + 1
                            OpList.Add(opName)
                            Exit For
                        End If
                    Next
                End If
            Next

            ' Exactly one row per listed output; padding rows are added later by
            ' SetUp_RS_Outputs_Excess_Rows.
            .Rows.Count = numUnhid

            resultRow = -1

            RationShot = RationShots.Item(0)
            ' Labels come from the first shot after it is evaluated. This loop walks the same list
            ' in the same order as the OpList scan, so label row r matches OpList(r).
            RationShot.Evaluate()

            For l = 0 To RationShot.RecipeOutputs.Count - 1
                name = RationShot.RecipeOutputs(l).Output

                If OpList.Contains(name) Then
                    resultRow = resultRow + 1
                    .Rows(resultRow).Label = Get_Ration_Output_Label(RationShot, name)
                    ' The Tag copies the label so the padding helper counts this row as real;
                    ' blank padding rows get no tag.
                    .Rows(resultRow).Tag = .Rows(resultRow).Label
                End If
            Next l

            'For each column, get value.
            Dim MinVal As Single,
                MaxVal As Single, SafeMinVal As Single, SafeMaxVal As Single,
                 InRange As Boolean, InSafeRange As Boolean

            For i = 0 To RationShots.Count - 1
                RationShot = RationShots.Item(i)

                ' Each shot is evaluated before its values are read, so each column reflects that
                ' shot's own ration.
                RationShot.Evaluate()

                .Columns(i).Label = RationShot.Name

                Dim ItemNote As String
                Try
                    ItemNote = RationShots.Item(i).Notes
                Catch ex As Exception
                    ItemNote = ""
                End Try
                If ItemNote = "" Then
                    .ColumnHeader.Cells(0, i).NoteStyle = FarPoint.Win.Spread.NoteStyle.PopupNote
                    .ColumnHeader.Cells(0, i).Note = ""
                Else
                    .ColumnHeader.Cells(0, i).NoteStyle = FarPoint.Win.Spread.NoteStyle.StickyNote
                    .ColumnHeader.Cells(0, i).NoteIndicatorColor = Color.Green
                    .ColumnHeader.Cells(0, i).NoteIndicatorSize = New Size(7, 7)
                    .ColumnHeader.Cells(0, i).Note = ItemNote
                End If

                resultRow = -1

                For k = 0 To OpList.Count - 1
                    ' Outputs are looked up by name in each shot, so the row order stays that of
                    ' the first shot even if another shot lists its outputs in a different order.
                    With RationShot.RecipeOutputs(OpList.Item(k))
                        name = .Output
                        resultRow = resultRow + 1

                        SafeMinVal = .SafeMinVal
                        MinVal = .MinVal
                        MaxVal = .MaxVal
                        SafeMaxVal = .SafeMaxVal
                    End With

                    Value = Get_Ration_Output_Value(name, RationShot)

                    ' A MinVal of -999 means the output has no target range, so its value is shown
                    ' in green. Otherwise green means inside MinVal to MaxVal, dark goldenrod
                    ' means outside that but inside the safe range, and red means outside both.
                    If MinVal <> -999 Then
                        InRange = ValueInGreen(Value, MinVal, MaxVal)
                        If Not InRange Then
                            InSafeRange = ValueInYellow(Value, SafeMinVal, SafeMaxVal)
                        End If
                    Else
                        InRange = True
                    End If

                    ' Values go into the shared Decimal2Cell type as numbers, not text, so that
                    ' cell type controls how they are formatted.
                    .Cells(resultRow, i).CellType = Decimal2Cell
                    .Cells(resultRow, i).Value = Value
                    .Cells(resultRow, i).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    .Cells(resultRow, i).Locked = True

                    If InRange Then
                        .Cells(resultRow, i).ForeColor = Color.Green
                    ElseIf InSafeRange Then
                        .Cells(resultRow, i).ForeColor = Color.DarkGoldenrod
                    Else
                        .Cells(resultRow, i).ForeColor = Color.Red
                    End If
                Next
            Next i

            For i As Integer = 0 To .Columns.Count - 1
                .Columns(i).Width = collWidth * .Columns(i).GetPreferredWidth
            Next i

            SetUp_RS_Outputs_Excess_Rows()
            AppearanceFunctions.ExtendAllColumns(fp_RS_Outputs, 0, Nothing, True, True)

            If .RowHeader.Columns(0).Width < 1.05 * .RowHeader.Columns(0).GetPreferredWidth Then
                .RowHeader.Columns(0).Width = 1.05 * .RowHeader.Columns(0).GetPreferredWidth
            End If
        End With

        ' The caption shows the shot count, so three shots give the translated "Ration Shots"
        ' followed by " (3)".
        If RationShots.Count > 0 Then
            tbpRationShots.Text = RM.GetString("Ration Shots") & " (" & RationShots.Count & ")"
        Else
            tbpRationShots.Text = RM.GetString("Ration Shots (Empty)")
        End If
        ' Reverses what Reset_RationShots hid, so the tab leaves its empty state once shots exist.
        lblNoRationShots.Visible = False
        splRationShots.Visible = True
        tlpRS_DM_AsFed.Visible = True

        RS_SettingUp = False
    End Sub
    ''' <summary>
    ''' Pads the feed grid with blank rows until the visible real feed rows plus the padding fill
    ''' the space NumRowsToFit reports.
    ''' </summary>
    Public Sub SetUp_RS_Group_Excess_Rows()
        Dim numR As Integer = AppearanceFunctions.NumRowsToFit(fp_RS_Groups)
        With fp_RS_Groups.ActiveSheet
            If .Rows.Count > 0 Then
                'Extend to display as many rows visible as possible
                Dim n As Integer = 0
                Dim lastR_row As Integer
                ' Starting at row 1 skips the button row. The first row whose Tag is empty or
                ' missing marks where padding begins, and visible rows before it count as real.
                For i As Integer = 1 To .Rows.Count - 1
                    If CStr(.Rows(i).Tag) <> "" Then
                        If .Rows(i).Visible Then n = n + 1
                    Else
                        lastR_row = i
                        Exit For
                    End If
                Next

                ' If no padding row was found, every row is real, so the new blanks go after the
                ' last row.
                If lastR_row = 0 Then lastR_row = .Rows.Count - 1

                ' Example: feeds in rows 1 to 4 and room for 10 rows give n = 4, so six rows are
                ' added and rows 5 to 10 become blank.
                If n < numR Then
                    .Rows.Count = .Rows.Count + (numR - n)
                    For i As Integer = lastR_row + 1 To lastR_row + 1 + (numR - n) - 1
                        SetUp_Blank_RS_Group_Row(i)
                    Next i
                End If
            Else
                ' An empty sheet is filled entirely with blank rows.
                .Rows.Count = numR
                For i As Integer = 0 To numR - 1
                    SetUp_Blank_RS_Group_Row(i)
                Next
            End If
        End With
    End Sub
    ''' <summary>
    ''' Fills every cell in one row with a locked text cell holding a single space; one TextCellType
    ''' instance is shared across the row.
    ''' </summary>
    Public Sub SetUp_Blank_RS_Group_Row(ByVal Row As Integer)
        Dim txt As New FarPoint.Win.Spread.CellType.TextCellType
        With fp_RS_Groups.ActiveSheet
            If .Rows.Count - 1 < Row Then
                .Rows.Count = Row - 1
            End If
            For i As Integer = 0 To .Columns.Count - 1
                .Cells(Row, i).CellType = txt
                .Cells(Row, i).Text = " "
                .Cells(Row, i).Locked = True
            Next
        End With
    End Sub
    ''' <summary>
    ''' Column counterpart of SetUp_RS_Group_Excess_Rows. It counts visible columns with a non-empty
    ''' Tag from column 0, notes where untagged columns begin, and adds blank columns until
    ''' NumColsToFit columns are filled.
    ''' </summary>
    Public Sub SetUp_RS_Group_Excess_Columns()
        Dim numC As Integer = AppearanceFunctions.NumColsToFit(fp_RS_Groups)

        With fp_RS_Groups.ActiveSheet
            If .Columns.Count > 0 Then
                'Extend to display as many columns visible as possible
                Dim n As Integer = 0, lastCol As Integer = 0
                For i As Integer = 0 To .Columns.Count - 1
                    If CStr(.Columns(i).Tag) <> "" Then
                        ' lastCol follows the last counted visible column, so the blank columns
                        ' start after it.
                        If .Columns(i).Visible Then n = n + 1 : lastCol = i
                    Else
                        lastCol = i
                        Exit For
                    End If
                Next

                ' If no counted column moved lastCol, the blanks go after the sheet's last column.
                If lastCol = 0 Then lastCol = .Columns.Count - 1

                If n < numC Then
                    .Columns.Count = .Columns.Count + (numC - n)
                    For i As Integer = lastCol + 1 To lastCol + 1 + (numC - n) - 1
                        SetUp_Blank_RS_Group_Col(i)
                    Next i
                End If
            Else
                .Columns.Count = numC
                For i As Integer = 0 To numC - 1
                    SetUp_Blank_RS_Group_Col(i)
                Next
            End If
        End With
    End Sub
    ''' <summary>
    ''' Fills every cell in one column with a locked single-space text cell, sharing one
    ''' TextCellType down the column.
    ''' </summary>
    Public Sub SetUp_Blank_RS_Group_Col(ByVal Col As Integer)
        Dim txt As New FarPoint.Win.Spread.CellType.TextCellType
        With fp_RS_Groups.ActiveSheet
            If .Columns.Count - 1 < Col Then
                .Columns.Count = Col - 1
            End If
            For i As Integer = 0 To .Rows.Count - 1
                .Cells(i, Col).CellType = txt
                .Cells(i, Col).Text = " "
                .Cells(i, Col).Locked = True
            Next
        End With
    End Sub
    ''' <summary>
    ''' Same padding as the feed grid, but counting starts at row 0 because this grid has no button
    ''' row and shows shot names in its column header.
    ''' </summary>
    Public Sub SetUp_RS_Outputs_Excess_Rows()
        Dim numR As Integer = AppearanceFunctions.NumRowsToFit(fp_RS_Outputs)
        With fp_RS_Outputs.ActiveSheet

            If .Rows.Count > 0 Then
                'Extend to display as many rows visible as possible
                Dim n As Integer = 0
                Dim lastR_row As Integer
                For i As Integer = 0 To .Rows.Count - 1
                    If CStr(.Rows(i).Tag) <> "" Then
                        If .Rows(i).Visible Then n = n + 1
                    Else
                        lastR_row = i
                        Exit For
                    End If
                Next

                If lastR_row = 0 Then lastR_row = .Rows.Count - 1

                If n < numR Then
                    ' New blank rows are appended after the sheet's current last row, wherever the
                    ' untagged rows begin.
                    Dim [oR] As Integer = .Rows.Count
                    .Rows.Count = .Rows.Count + (numR - n)
                    For i As Integer = [oR] To [oR] + (numR - n) - 1
                        SetUp_Blank_RS_Outputs_Row(i)
                    Next i
                    ' The vertical scroll bar is forced on whenever padding was added, and also
                    ' for an empty sheet. When the real rows already fill the view, it appears
                    ' only as needed.
                    fp_RS_Outputs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
                Else
                    fp_RS_Outputs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
                End If
            Else
                .Rows.Count = numR
                For i As Integer = 0 To numR - 1
                    SetUp_Blank_RS_Outputs_Row(i)
                Next
                fp_RS_Outputs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
            End If

        End With
    End Sub
    ''' <summary>
    ''' Row counterpart for the outputs grid: puts locked single-space text cells across all
    ''' columns.
    ''' </summary>
    Public Sub SetUp_Blank_RS_Outputs_Row(ByVal Row As Integer)
        Dim txt As New FarPoint.Win.Spread.CellType.TextCellType
        With fp_RS_Outputs.ActiveSheet
            If .Rows.Count - 1 < Row Then
                .Rows.Count = Row - 1
            End If
            For i As Integer = 0 To .Columns.Count - 1
                .Cells(Row, i).CellType = txt
                .Cells(Row, i).Text = " "
                .Cells(Row, i).Locked = True
            Next
        End With
    End Sub
    ''' <summary>
    ''' Sets the tab's empty state: shows the no-shots label, hides both grids and the basis
    ''' selector, and sets the caption to the empty text.
    ''' </summary>
    Public Sub Reset_RationShots()
        lblNoRationShots.Visible = True
        splRationShots.Visible = False
        tlpRS_DM_AsFed.Visible = False
        tbpRationShots.Text = RM.GetString("Ration Shots (Empty)")
    End Sub

    ''' <summary>
    ''' Handles a click on a shot's button in row 0 of the feed grid. e.Column is the shot's index
    ''' in RationShots because the columns were built in list order.
    ''' </summary>
    Private Sub fp_RS_Groups_ButtonClicked(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fp_RS_Groups.ButtonClicked
        Dim ColNum As Integer = e.Column
        Dim ND_TDMA As Single = workingC.TotalDMFed
        Dim RationShot As clsCattle = RationShots.Item(ColNum)

        Dim RS_TDMA As Single = RationShot.TotalDMFed
        Dim CopyR As New clsRecipe(RationShot.Ration.Recipe, "")

        ' Only Cancel stops the action; confirming copies the shot's data over the current group.
        If MsgBox(RM.GetString("This action will replace location, cattle, feed, mix and ration data with those from when this Ration Shot was taken.") _
                  & "  " & RM.GetString("Do you wish to continue?"), MsgBoxStyle.Information + MsgBoxStyle.OkCancel, RM.GetString("Implement Ration Shot?")) _
         <> MsgBoxResult.Cancel Then

            Dim W As New clsWaiting("Ration Shots", "Implementing Ration Shot", "Please wait...")
            W.Show()
            ' The working group in the farm database is replaced by a copy of the shot under the
            ' current group's name. workingC is then reloaded from the database rather than taken
            ' from the shot, so it holds what was actually stored.
            FarmDB_Replace_Cattle_Group(New clsCattle(RationShot, "N/A", True), workingC.Name, True, True, True, True)
            workingC = New clsCattle(FarmDB_Get_Cattle(LocationName, CattleName), "N/A", True)
            ' Screen_Actions starts over as an empty list before the recipe grid, the first tab
            ' and the outputs are redrawn from the new workingC.
            Screen_Actions = New ArrayList

            Update_Recipe_Grid(True)
            tabGroup.SelectTab(0)
            SetUp_Output(True)
            ' The wait dialog stays open until every view has been rebuilt.
            W.Close()
        End If
    End Sub

#End Region
End Class
