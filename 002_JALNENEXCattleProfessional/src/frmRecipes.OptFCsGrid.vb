' Builds and maintains the recipe form's optimizer feed-cost grid, with one row per recipe feed
' showing its current dry-matter and as-fed amounts and its editable optimizer settings: whether
' it is selected, its cost, and its minimum and maximum limits. SetUp_OptFCs lays out the headers
' and read-only columns, then calls SetUp_OptFC_Row for the editable cells of each feed, and
' finally SetUp_OptFCs_Excess_Rows pads the grid with locked blank rows after the row tagged "Last
' Row". The edit-mode handlers share optFCs_HoldVal: EditModeOn stores a cell's value before
' editing, and the checkbox and EditModeOff handlers restore it when OptFCs_Input_Check rejects
' the entry. OptFCs_SettingUp is raised while a row is being filled so that ButtonClicked ignores
' the checkbox events this causes.
Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole sheet from workingC: row r matches recipe feed r, hidden column 0 holds
    ''' the FeedID, and columns 3–4 are locked current amounts. Columns 1 and 5–9 are filled by
    ''' SetUp_OptFC_Row.
    ''' </summary>
    Public Sub SetUp_OptFCs()

        Dim FeedID As String = ""
        Dim pt As String = ""

        With fpOptFCs
            .Font = My.Settings.ProgramFont
            .HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            .VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            .EditModeReplace = True
            .EditModePermanent = True

            With .Sheets(0)

                .ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank

                With .AlternatingRows(0)
                    .BackColor = My.Settings.OddRowColor
                End With
                With .AlternatingRows(1)
                    .BackColor = My.Settings.EvenRowColor
                End With
                .RowHeader.Visible = False
                .ColumnHeader.Visible = True
                .RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
                .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
                .SheetCornerStyle.BackColor = Color.WhiteSmoke
                .GrayAreaBackColor = Color.White

                ' There are two header rows, so the Current, Minimum and Maximum groups can each
                ' span a DM column and an AF column in the second row.
                .Columns.Count = 10
                .Rows.Count = workingC.Ration.Recipe.Feeds.Count
                .ColumnHeader.Rows.Count = 2
                .ColumnHeader.DefaultStyle.Renderer = ecr
                .ColumnHeader.Cells(0, 0).Text = RM.GetString("Feed-ID")
                .ColumnHeader.Cells(0, 1).Text = " "
                .ColumnHeader.Cells(0, 2).Text = RM.GetString("Feed")
                .ColumnHeader.Cells(0, 3).Text = RM.GetString("Current")
                .ColumnHeader.Cells(0, 3).ColumnSpan = 2
                If My.Settings.Metric Then
                    .ColumnHeader.Cells(1, 3).Text = RM.GetString("kg/day") & " (" & RM.GetString("DM") & ")"
                Else
                    .ColumnHeader.Cells(1, 3).Text = RM.GetString("lbs/day") & " (" & RM.GetString("DM") & ")"
                End If
                If My.Settings.Metric Then
                    .ColumnHeader.Cells(1, 4).Text = RM.GetString("kg/day") & " (" & RM.GetString("AF") & ")"
                Else
                    .ColumnHeader.Cells(1, 4).Text = RM.GetString("lbs/day") & " (" & RM.GetString("AF") & ")"
                End If
                If My.Settings.Metric Then
                    .ColumnHeader.Cells(0, 5).Text = RM.GetString("Cost") & " (" & My.Settings.CurrencyUnits & "/MT)"
                Else
                    .ColumnHeader.Cells(0, 5).Text = RM.GetString("Cost") & " (" & My.Settings.CurrencyUnits & "/Ton)"
                End If
                .ColumnHeader.Cells(0, 6).Text = RM.GetString("Minimum")
                .ColumnHeader.Cells(0, 6).ColumnSpan = 2
                If My.Settings.Metric Then
                    .ColumnHeader.Cells(1, 6).Text = RM.GetString("kg/day") & " (" & RM.GetString("DM") & ")"
                Else
                    .ColumnHeader.Cells(1, 6).Text = RM.GetString("lbs/day") & " (" & RM.GetString("DM") & ")"
                End If
                If My.Settings.Metric Then
                    .ColumnHeader.Cells(1, 7).Text = RM.GetString("kg/day") & " (" & RM.GetString("AF") & ")"
                Else
                    .ColumnHeader.Cells(1, 7).Text = RM.GetString("lbs/day") & " (" & RM.GetString("AF") & ")"
                End If
                .ColumnHeader.Cells(0, 8).Text = RM.GetString("Maximum")
                .ColumnHeader.Cells(0, 8).ColumnSpan = 2
                If My.Settings.Metric Then
                    .ColumnHeader.Cells(1, 8).Text = RM.GetString("kg/day") & " (" & RM.GetString("DM") & ")"
                Else
                    .ColumnHeader.Cells(1, 8).Text = RM.GetString("lbs/day") & " (" & RM.GetString("DM") & ")"
                End If
                If My.Settings.Metric Then
                    .ColumnHeader.Cells(1, 9).Text = RM.GetString("kg/day") & " (" & RM.GetString("AF") & ")"
                Else
                    .ColumnHeader.Cells(1, 9).Text = RM.GetString("lbs/day") & " (" & RM.GetString("AF") & ")"
                End If
                ' These headers have no sub-column, so they span both header rows instead of
                ' leaving an empty cell below.
                .ColumnHeader.Cells(0, 0).RowSpan = 2
                .ColumnHeader.Cells(0, 1).RowSpan = 2
                .ColumnHeader.Cells(0, 2).RowSpan = 2
                .ColumnHeader.Cells(0, 5).RowSpan = 2

                Dim DMamts As New List(Of Single)
                Dim AFamts As New List(Of Single)
                ' Amounts are computed once from TotalDMFed and indexed by row below, so both
                ' lists must be in the same order as Recipe.Feeds.
                If workingC.Ration.Recipe.Feeds.Count > 0 Then
                    DMamts = workingC.Ration.Recipe.Get_DMamts(workingC.TotalDMFed)
                    AFamts = workingC.Ration.Recipe.Get_AFamts(workingC.TotalDMFed)
                    For r As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                        FeedID = workingC.Ration.Recipe.FeedID(r)

                        .Cells(r, 0).Value = FeedID
                        .Cells(r, 0).Locked = True

                        .Cells(r, 2).Value = GetFeedName(FeedID)
                        .Cells(r, 2).Locked = True

                        Dim tp As String
                        ' The type is found by substring, in order: a type containing both
                        ' "Forage" and "Min/Vit" counts as Forage, and "Additive" shares the
                        ' MinVit precision. This block matches the one in SetUp_OptFC_Row, so
                        ' change both together or the current and limit columns will show
                        ' different decimals.
                        If Not Farm(FeedID).IsComposite Then
                            tp = Farm(FeedID).FeedType
                            If tp.Contains("Forage") Then
                                tp = "Forage"
                            ElseIf tp.Contains("Min/Vit") Then
                                tp = "MinVit"
                            ElseIf tp.Contains("Additive") Then
                                tp = "MinVit"
                            Else
                                tp = "Conc"
                            End If
                        Else
                            tp = "Composite"
                        End If
                        Select Case tp
                            Case "Forage"
                                pt = My.Settings.ForagesDecimalStr
                            Case "Conc"
                                pt = My.Settings.ConcDecimalStr
                            Case "MinVit"
                                pt = My.Settings.MinVitDecimalStr
                            Case "Composite"
                                pt = My.Settings.CompositesDecimalStr
                            Case Else
                                pt = My.Settings.MinVitDecimalStr
                        End Select

                        Dim cell As FarPoint.Win.Spread.CellType.NumberCellType
                        ' The decimal format string chooses a precision cell type, for example
                        ' "0.00" gives Decimal2Cell. Any string not listed falls back to six
                        ' decimals.
                        Select Case pt
                            Case "0"
                                cell = Decimal0Cell
                            Case "0.0"
                                cell = Decimal1Cell
                            Case "0.00"
                                cell = Decimal2Cell
                            Case "0.000"
                                cell = Decimal3Cell
                            Case "0.0000"
                                cell = Decimal4Cell
                            Case "0.00000"
                                cell = Decimal5Cell
                            Case Else
                                cell = Decimal6Cell
                        End Select

                        .Cells(r, 3).CellType = cell
                        .Cells(r, 3).Value = DisplayWeight(DMamts(r))
                        .Cells(r, 3).Locked = True

                        .Cells(r, 4).CellType = cell
                        .Cells(r, 4).Value = DisplayWeight(AFamts(r))
                        .Cells(r, 4).Locked = True

                        ' The row must exist and hold its FeedID before this call, because
                        ' SetUp_OptFC_Row reads the FeedID by row index from the recipe.
                        SetUp_OptFC_Row(r)

                        ' The tag is cleared on every row so that only the final feed row, tagged
                        ' below, carries the "Last Row" marker that padding looks for.
                        .Rows(r).Tag = ""
                    Next r
                    .Rows(workingC.Ration.Recipe.Feeds.Count - 1).Tag = "Last Row"
                Else
                    ' With no feeds there is still one locked row tagged "Last Row", so padding
                    ' counts that one row and starts after it.
                    .Rows.Count = 1
                    .Rows(0).Locked = True
                    .Rows(0).Tag = "Last Row"
                End If

                ' Column 0 only carries the FeedID and stays hidden. The other columns are sized
                ' to 110% of their preferred width, for example a preferred width of 60 gives 66.
                .Columns(0).Visible = False
                For c As Integer = 1 To .Columns.Count - 1
                    .Columns(c).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    .Columns(c).Width = 1.1 * .Columns(c).GetPreferredWidth()
                Next
                For c As Integer = 0 To .ColumnHeader.Columns.Count - 1
                    .ColumnHeader.Columns(c).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                Next
                Dim ColsToExtend As New List(Of Integer)
                ColsToExtend.Add(1)

                AppearanceFunctions.ExtendAllColumns(fpOptFCs, 0, ColsToExtend, True, True)
                AppearanceFunctions.ExtendColumn(fpOptFCs, 2, 0, False)

                ' This runs last, after the "Last Row" tag is set and the columns are sized,
                ' because padding counts rows up to that tag.
                SetUp_OptFCs_Excess_Rows()

            End With
        End With

        btnResetOptFeedCosts.Text = RM.GetString("Reset Optimizer Feed Costs")
        btnSetFeedCosts_to_OptFeedCosts.Text = RM.GetString("Set Farm Feed Costs to Optimizer Feed Costs")

    End Sub
    ''' <summary>
    ''' Fills the editable cells of one feed row from workingC.OptFCs(FeedID). Both the initial
    ''' build and the edit handlers call it, so after an accepted edit the derived as-fed limits are
    ''' recomputed.
    ''' </summary>
    Public Sub SetUp_OptFC_Row(ByVal Row As Integer)
        ' The flag stays set while the checkbox cell is assigned. Without it,
        ' fpOptFCs_ButtonClicked would run validation on a row that is only half filled.
        OptFCs_SettingUp = True
        Dim FeedID = workingC.Ration.Recipe.FeedID(Row)

        Dim cb As New FarPoint.Win.Spread.CellType.CheckBoxCellType
        cb.ThreeState = False

        Dim type As String
        If Not Farm(FeedID).IsComposite Then
            type = Farm(FeedID).FeedType
            If type.Contains("Forage") Then
                type = "Forage"
            ElseIf type.Contains("Min/Vit") Then
                type = "MinVit"
            ElseIf type.Contains("Additive") Then
                type = "MinVit"
            Else
                type = "Conc"
            End If
        Else
            type = "Composite"
        End If
        Dim pt As String
        Select Case type
            Case "Forage"
                pt = My.Settings.ForagesDecimalStr
            Case "Conc"
                pt = My.Settings.ConcDecimalStr
            Case "MinVit"
                pt = My.Settings.MinVitDecimalStr
            Case "Composite"
                pt = My.Settings.CompositesDecimalStr
            Case Else
                pt = My.Settings.MinVitDecimalStr
        End Select

        Dim cell As FarPoint.Win.Spread.CellType.NumberCellType
        Select Case pt
            Case "0"
                cell = Decimal0Cell
            Case "0.0"
                cell = Decimal1Cell
            Case "0.00"
                cell = Decimal2Cell
            Case "0.000"
                cell = Decimal3Cell
            Case "0.0000"
                cell = Decimal4Cell
            Case "0.00000"
                cell = Decimal5Cell
            Case Else
                cell = Decimal6Cell
        End Select

        ' This holds the feed's optimizer settings: Selected, Cost, MinVal and MaxVal. Minimum and
        ' maximum are kept as dry-matter amounts.
        Dim Value = workingC.OptFCs(FeedID)

        With fpOptFCs.Sheets(0)

            .Cells(Row, 1).CellType = cb
            .Cells(Row, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(Row, 1).Value = Value.Selected
            .Cells(Row, 1).Locked = False

            ' Cost always uses two decimals whatever the feed type, and is shown per tonne or ton
            ' through DisplayPerTon.
            .Cells(Row, 5).CellType = Decimal2Cell
            .Cells(Row, 5).Value = DisplayPerTon(Value.Cost)
            .Cells(Row, 5).Locked = False

            Dim MinConstVal = Value.MinVal
            Dim MaxConstVal = Value.MaxVal

            Dim DM As Single
            If Not Farm(FeedID).IsComposite Then
                ' The DM percentage comes from the farm database record, single or composite, and
                ' is used to turn the dry-matter limits into as-fed amounts.
                DM = FarmDB_Get_Singleton_Feed(Farm(FeedID), Nothing).DM
            Else
                DM = FarmDB_Get_Composite(Farm(FeedID), Nothing).DM
            End If
            ' Dividing by the DM fraction gives as-fed weight. For example, a 2 kg DM minimum with
            ' DM 40 gives 2 / 0.4 = 5 kg as fed. In Single arithmetic a DM of 0 gives Infinity,
            ' not an exception.
            Dim MinConstPcDM As Single = MinConstVal / (DM / 100)
            Dim MaxConstPcDM As Single = MaxConstVal / (DM / 100)

            .Cells(Row, 6).CellType = cell
            .Cells(Row, 6).Value = DisplayWeight(MinConstVal)
            .Cells(Row, 6).Locked = False

            .Cells(Row, 7).CellType = cell
            .Cells(Row, 7).Value = DisplayWeight(MinConstPcDM)
            .Cells(Row, 7).Locked = False

            .Cells(Row, 8).CellType = cell
            .Cells(Row, 8).Value = DisplayWeight(MaxConstVal)
            .Cells(Row, 8).Locked = False

            .Cells(Row, 9).CellType = cell
            .Cells(Row, 9).Value = DisplayWeight(MaxConstPcDM)
            .Cells(Row, 9).Locked = False

        End With
        OptFCs_SettingUp = False
    End Sub
    ''' <summary>
    ''' Adds locked blank rows after the "Last Row" marker until the row count reaches NumRowsToFit.
    ''' The vertical scroll bar is then hidden, because the padded grid is exactly that many rows.
    ''' </summary>
    Public Sub SetUp_OptFCs_Excess_Rows()

        Dim NumRows = AppearanceFunctions.NumRowsToFit(fpOptFCs)
        With fpOptFCs
            If .ActiveSheet.Rows.Count > 0 Then
                Dim numr As Integer = 0
                Dim lastr As Integer
                For r As Integer = 0 To .ActiveSheet.Rows.Count - 1
                    ' Only visible rows up to and including the "Last Row" marker count towards
                    ' filling the view.
                    If CStr(.ActiveSheet.Rows(r).Tag) <> "Last Row" Then
                        If .ActiveSheet.Rows(r).Visible Then numr += 1
                    Else
                        If .ActiveSheet.Rows(r).Visible Then numr += 1
                        lastr = r
                        Exit For
                    End If
                Next
                ' Example: NumRows 12, four visible rows counted and lastr 3 add eight rows, and
                ' rows 4 to 11 are blanked.
                If numr < NumRows Then
                    .ActiveSheet.Rows.Count += NumRows - numr
                    For r As Integer = lastr + 1 To lastr + 1 + (NumRows - numr) - 1
                        SetUp_Blank_OptFC_Row(r)
                    Next
                    .VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
                Else
                    .VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
                End If
            Else
                ' A sheet with no rows at all is filled entirely with blank rows.
                .ActiveSheet.Rows.Count = NumRows
                For i = 0 To NumRows - 1
                    SetUp_Blank_OptFC_Row(i)
                Next
                .VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
            End If
        End With

    End Sub
    ''' <summary>
    ''' Makes every column of the row a locked text cell holding a single space, so padding rows
    ''' cannot be edited and show no numbers.
    ''' </summary>
    Public Sub SetUp_Blank_OptFC_Row(ByVal Row As Integer)

        Dim cell = New FarPoint.Win.Spread.CellType.TextCellType

        With fpOptFCs.ActiveSheet
            If .Rows.Count - 1 < Row Then .Rows.Count = Row - 1
            For c As Integer = 0 To .Columns.Count - 1
                .Cells(Row, c).CellType = cell
                .Cells(Row, c).Text = " "
                .Cells(Row, c).Locked = True
            Next
        End With
    End Sub
    ''' <summary>
    ''' The checkbox in column 1 raises this event. It is ignored while SetUp_OptFC_Row is filling
    ''' cells.
    ''' </summary>
    Private Sub fpOptFCs_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpOptFCs.ButtonClicked
        If OptFCs_SettingUp Then Exit Sub

        Dim i = e.Row
        Dim treturn As String = "OK"
        ' Both "OK" and "EXIT" count as accepted. Any other returned string is the message shown
        ' to the user, and the cell goes back to the value EditModeOn stored.
        treturn = OptFCs_Input_Check(fpOptFCs.ActiveSheet.ActiveCell)
        If treturn <> "OK" And treturn <> "EXIT" Then
            fpOptFCs.ActiveSheet.ActiveCell.Value = optFCs_HoldVal
            MsgBox(treturn, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
        Else

            ' On acceptance the row is rebuilt from workingC.OptFCs, so the checkbox and limits
            ' show what is stored.
            SetUp_OptFC_Row(i)
        End If

    End Sub
    Private Sub fpOptFCs_EditModeOn(ByVal sender As Object, ByVal e As EventArgs) Handles fpOptFCs.EditModeOn

        Select Case fpOptFCs.GetRootWorkbook.GetActiveWorkbook.Sheets(0).ActiveCell.Row.Index
            Case Else
        End Select

        ' Columns 0, 2, 3 and 4 are locked, so the previous value is stored only for the editable
        ' columns 1 and 5–9. This is what validation failures restore.
        Select Case fpOptFCs.GetRootWorkbook.GetActiveWorkbook.Sheets(0).ActiveCell.Column.Index
            Case 0
            Case 2, 3, 4
            Case Else
                optFCs_HoldVal = fpOptFCs.GetRootWorkbook.GetActiveWorkbook.Sheets(0).ActiveCell.Value
        End Select

    End Sub
    ''' <summary>
    ''' Validates edits to the cost and limit columns (5–9) when editing ends. The checkbox in
    ''' column 1 is left to fpOptFCs_ButtonClicked.
    ''' </summary>
    Private Sub fpOptFCs_EditModeOff(ByVal sender As Object, ByVal e As EventArgs) Handles fpOptFCs.EditModeOff

        Dim treturn As String = "OK"

        Dim row As Integer = fpOptFCs.GetRootWorkbook.GetActiveWorkbook.Sheets(0).ActiveCell.Row.Index
        Dim col As Integer = fpOptFCs.ActiveSheet.ActiveCell.Column.Index

        Select Case col
            Case 0
            Case 1
            Case 2, 3, 4
            Case Else
                ' Values are compared as Single, so an edit that leaves the number unchanged skips
                ' validation and the row rebuild.
                If CType(fpOptFCs.ActiveSheet.ActiveCell.Value, Single) <> CType(optFCs_HoldVal, Single) Then
                    treturn = OptFCs_Input_Check(fpOptFCs.ActiveSheet.ActiveCell)
                    If treturn <> "OK" And treturn <> "EXIT" Then
                        fpOptFCs.ActiveSheet.ActiveCell.Value = optFCs_HoldVal
                        MsgBox(treturn, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
                    Else
                        ' The row index was read from the active cell before validation, so this
                        ' rebuilds the row that was edited, including the as-fed limits derived
                        ' from the new dry-matter value.
                        SetUp_OptFC_Row(row)
                    End If
                End If
        End Select

    End Sub
End Class
