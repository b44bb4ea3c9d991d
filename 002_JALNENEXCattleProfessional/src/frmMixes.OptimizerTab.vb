' Builds and maintains the optimizer grid fpOptFCs, where each feed of Mix gets one row showing
' its current daily amount, its optimized amount from optMix, its cost, and editable minimum and
' maximum constraints. SetUp_Mix_Optimizer lays out the headers, calls SetUp_OptFC_Row for every
' feed, hides one basis of columns, then sizes and pads the grid through Size_Mix_Optimizer and
' SetUp_OptFCs_Excess_Rows. Edits flow from the EditModeOn/EditModeOff and ButtonClicked handlers
' into OptFCs_Input_Check. That check validates the value, writes the constraint to Mix and the
' farm database, and then the row is rebuilt. OptFCs_SettingUp is shared state that makes
' ButtonClicked ignore events while rows are being filled, and optFCs_HoldVal keeps the pre-edit
' value so a rejected entry can be restored.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resolves the feed ID from the feed's identifying fields through GetFeedID, then hands off to
    ''' the two-argument overload.
    ''' </summary>
    Public Sub ViewFeedInfo(Name As String, Source As String, SourceID As String, Mill_ID As String, FeedLocation As String)
        Dim Feed_ID As String = GetFeedID(Name, Source, SourceID, Mill_ID)
        ViewFeedInfo(Feed_ID, FeedLocation)
    End Sub

    Public Sub SetUp_Mix_Optimizer()
        Dim Col As Integer
        Dim Row As Integer
        Dim Cols_Hide As List(Of Integer)
        Dim Basis As Integer

        ' While this flag is set, fpOptFCs_ButtonClicked returns at once, so filling checkbox
        ' cells does not trigger validation or a database write. SetUp_OptFC_Row clears the flag
        ' when it exits.
        OptFCs_SettingUp = True

        Me.fpOptFCs.Font = My.Settings.ProgramFont
        Me.fpOptFCs.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpOptFCs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpOptFCs.EditModeReplace = True
        Me.fpOptFCs.EditModePermanent = True
        Me.fpOptFCs.Sheets(0).ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        With Me.fpOptFCs.Sheets(0)
            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor
            .RowHeader.Visible = False
            .ColumnHeader.Visible = True
            .RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .SheetCornerStyle.BackColor = Color.WhiteSmoke
            .GrayAreaBackColor = Color.White

            .Columns.Count = 12
            ' One sheet row per entry in Mix.Feeds; the row index is the same index used into
            ' Mix.Feeds, Mix.FeedID and fpMixFeeds.
            .Rows.Count = Mix.Feeds.Count
            .ColumnHeader.Rows.Count = 2
            .ColumnHeader.DefaultStyle.Renderer = ecr

            ' Header row 0 holds the group captions, and header row 1 holds the unit captions
            ' under each two-column group (Current, Optimized, Minimum, Maximum). In each group
            ' the left column is dry matter and the right is as fed.
            .ColumnHeader.Cells(0, 0).Text = RM.GetString("Feed-ID")
            .ColumnHeader.Cells(0, 1).Text = " "
            .ColumnHeader.Cells(0, 2).Text = RM.GetString("Feed")
            .ColumnHeader.Cells(0, 3).Text = RM.GetString("Current")
            .ColumnHeader.Cells(0, 3).ColumnSpan = 2
            If My.Settings.Metric = True Then
                .ColumnHeader.Cells(1, 3).Text = RM.GetString("kg/day") & " (" & RM.GetString("DM") & ")"
            Else
                .ColumnHeader.Cells(1, 3).Text = RM.GetString("lbs/day") & " (" & RM.GetString("DM") & ")"
            End If
            If My.Settings.Metric = True Then
                .ColumnHeader.Cells(1, 4).Text = RM.GetString("kg/day") & " (" & RM.GetString("AF") & ")"
            Else
                .ColumnHeader.Cells(1, 4).Text = RM.GetString("lbs/day") & " (" & RM.GetString("AF") & ")"
            End If
            .ColumnHeader.Cells(0, 5).Text = RM.GetString("Optimized")
            .ColumnHeader.Cells(0, 5).ColumnSpan = 2
            If My.Settings.Metric = True Then
                .ColumnHeader.Cells(1, 5).Text = RM.GetString("kg/day") & " (" & RM.GetString("DM") & ")"
            Else
                .ColumnHeader.Cells(1, 5).Text = RM.GetString("lbs/day") & " (" & RM.GetString("DM") & ")"
            End If
            If My.Settings.Metric = True Then
                .ColumnHeader.Cells(1, 6).Text = RM.GetString("kg/day") & " (" & RM.GetString("AF") & ")"
            Else
                .ColumnHeader.Cells(1, 6).Text = RM.GetString("lbs/day") & " (" & RM.GetString("AF") & ")"
            End If
            If My.Settings.Metric = True Then
                .ColumnHeader.Cells(0, 7).Text = RM.GetString("Cost") & " (" & My.Settings.CurrencyUnits & "/MT)"
            Else
                .ColumnHeader.Cells(0, 7).Text = RM.GetString("Cost") & " (" & My.Settings.CurrencyUnits & "/Ton)"
            End If
            .ColumnHeader.Cells(0, 8).Text = RM.GetString("Minimum")
            .ColumnHeader.Cells(0, 8).ColumnSpan = 2
            If My.Settings.Metric = True Then
                .ColumnHeader.Cells(1, 8).Text = RM.GetString("kg/day") & " (" & RM.GetString("DM") & ")"
            Else
                .ColumnHeader.Cells(1, 8).Text = RM.GetString("lbs/day") & " (" & RM.GetString("DM") & ")"
            End If
            If My.Settings.Metric = True Then
                .ColumnHeader.Cells(1, 9).Text = RM.GetString("kg/day") & " (" & RM.GetString("AF") & ")"
            Else
                .ColumnHeader.Cells(1, 9).Text = RM.GetString("lbs/day") & " (" & RM.GetString("AF") & ")"
            End If
            .ColumnHeader.Cells(0, 10).Text = RM.GetString("Maximum")
            .ColumnHeader.Cells(0, 10).ColumnSpan = 2
            If My.Settings.Metric = True Then
                .ColumnHeader.Cells(1, 10).Text = RM.GetString("kg/day") & " (" & RM.GetString("DM") & ")"
            Else
                .ColumnHeader.Cells(1, 10).Text = RM.GetString("lbs/day") & " (" & RM.GetString("DM") & ")"
            End If
            If My.Settings.Metric = True Then
                .ColumnHeader.Cells(1, 11).Text = RM.GetString("kg/day") & " (" & RM.GetString("AF") & ")"
            Else
                .ColumnHeader.Cells(1, 11).Text = RM.GetString("lbs/day") & " (" & RM.GetString("AF") & ")"
            End If

            ' Columns without a unit sub-caption span both header rows.
            .ColumnHeader.Cells(0, 0).RowSpan = 2
            .ColumnHeader.Cells(0, 1).RowSpan = 2
            .ColumnHeader.Cells(0, 2).RowSpan = 2
            .ColumnHeader.Cells(0, 7).RowSpan = 2

            If Mix.Feeds.Count > 0 Then
                For Row = 0 To Mix.Feeds.Count - 1
                    SetUp_OptFC_Row(Row)
                Next

                ' The "Last Row" tag marks where real data ends; SetUp_OptFCs_Excess_Rows counts
                ' rows only up to this tag.
                .Rows(Mix.Feeds.Count - 1).Tag = "Last Row"
            Else
                ' With no feeds, a single locked placeholder row carries the tag so that padding
                ' still has a starting point.
                .Rows.Count = 1
                .Rows(0).Locked = True
                .Rows(0).Tag = "Last Row"
            End If

            ' Column 0 holds the feed ID that OptFCs_Input_Check reads back, and it is kept
            ' hidden.
            .Columns(0).Visible = False
            For Col = 0 To .ColumnHeader.Columns.Count - 1
                .ColumnHeader.Columns(Col).HorizontalAlignment = CellHorizontalAlignment.Center
            Next

            Cols_Hide = New List(Of Integer)
            ' Basis 0 shows only the dry-matter columns (3, 5, 8, 10) and basis 1 shows only the
            ' as-fed columns (4, 6, 9, 11). Any other value hides none. Cost in column 7 is never
            ' hidden by this loop.
            Basis = My.Settings.Mixes_Optimizer_Basis
            Select Case Basis
                Case 0
                    Cols_Hide.Add(4)
                    Cols_Hide.Add(6)
                    Cols_Hide.Add(9)
                    Cols_Hide.Add(11)
                Case 1
                    Cols_Hide.Add(3)
                    Cols_Hide.Add(5)
                    Cols_Hide.Add(8)
                    Cols_Hide.Add(10)
            End Select
            For Col = 3 To 11
                If Cols_Hide.Contains(Col) Then
                    .Columns(Col).Visible = False
                Else
                    .Columns(Col).Visible = True
                End If
            Next

            ' Runs after visibility is set, so widths and padding reflect the final layout.
            Size_Mix_Optimizer()

        End With

        OptFCs_SettingUp = False

        ' The layout's first column takes the full width and its third column is collapsed to
        ' zero.
        Me.tlpOptimizerTab.ColumnStyles(0).Width = 100
        Me.tlpOptimizerTab.ColumnStyles(2).Width = 0
        ' Accept is available only when an optimized mix exists.
        If Not IsNothing(optMix) Then
            Me.btnAccept.Enabled = True
        Else
            Me.btnAccept.Enabled = False
        End If
    End Sub
    Public Sub Size_Mix_Optimizer()
        Dim Col As Integer

        With Me.fpOptFCs.Sheets(0)
            ' Every column except the hidden ID column is centered and made 10% wider than its
            ' preferred width. For example, a preferred width of 80 becomes 88.
            For Col = 1 To .Columns.Count - 1
                .Columns(Col).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(Col).Width = 1.1 * .Columns(Col).GetPreferredWidth()
            Next

            ' Column 2, the feed name, is handed to ExtendColumn after the other widths are set;
            ' padding rows are then added for the new layout.
            AppearanceFunctions.ExtendColumn(Me.fpOptFCs, 2, 0, False)
            SetUp_OptFCs_Excess_Rows()
        End With
    End Sub
    ''' <summary>
    ''' Fills one grid row from Mix.Feeds(Row), Mix.OptFCs, fpMixFeeds and, if present, optMix. It
    ''' is called for every row during setup and again for a single row after each accepted edit.
    ''' </summary>
    Public Sub SetUp_OptFC_Row(Row As Integer)
        Dim Mix_Feed_ID As String = ""
        Dim MixFeed_Constraint As JALNENEX.Cattle_Class_Library.MixFeedConstraint
        Dim Feed_TypeStr As String
        Dim Decimal_Places As String
        Dim Decimal_Cell As NumberCellType
        Dim MFeed As JALNENEX.Cattle_Class_Library.clsFeed = Nothing
        Dim MixFeed As JALNENEX.Cattle_Class_Library.clsComposite = Nothing
        Dim Mix_Optimized_Pct_DM As Single
        Dim Mix_Optimized_AF_Tons As Single
        Dim Mix_Optimized_DM_Tons As Single
        Dim Mix_Display_Constraint_DM_MT As Single
        Dim Mix_Display_Constraint_AF_MT As Single
        Dim Mix_Display_Constraint_DM_Tons As Single
        Dim Mix_Display_Constraint_AF_Tons As Single
        Dim cbSelect As New FarPoint.Win.Spread.CellType.CheckBoxCellType With {.ThreeState = False}

        OptFCs_SettingUp = True

        With Me.fpOptFCs.Sheets(0)
            Mix_Feed_ID = Mix.FeedID(Row)
            ' A plain feed gets a category from its type text. The text is tested in order: Forage
            ' first, then Min/Vit or Additive, which both map to MinVit, and anything else is
            ' Conc. A type containing both "Forage" and "Min/Vit" therefore counts as Forage. The
            ' category only selects the decimal format.
            If TypeOf (Mix.Feeds(Row)) Is JALNENEX.Cattle_Class_Library.clsFeed Then
                MFeed = CType(Mix.Feeds(Row), JALNENEX.Cattle_Class_Library.clsFeed)
                Feed_TypeStr = CType(Mix.Feeds(Row), JALNENEX.Cattle_Class_Library.clsFeed).FeedType

                Mix_Optimized_Pct_DM = CType(Mix.Feeds(Row), JALNENEX.Cattle_Class_Library.clsFeed).DM

                If Feed_TypeStr.Contains("Forage") Then
                    Feed_TypeStr = "Forage"
                ElseIf Feed_TypeStr.Contains("Min/Vit") Then
                    Feed_TypeStr = "MinVit"
                ElseIf Feed_TypeStr.Contains("Additive") Then
                    Feed_TypeStr = "MinVit"
                Else
                    Feed_TypeStr = "Conc"
                End If
            Else
                MixFeed = CType(Mix.Feeds(Row), JALNENEX.Cattle_Class_Library.clsComposite)
                Feed_TypeStr = "Composite"

                Mix_Optimized_Pct_DM = CType(Mix.Feeds(Row), JALNENEX.Cattle_Class_Library.clsComposite).DM

            End If
            ' MinVal and MaxVal are shown directly in the dry-matter columns 8 and 10. The as-fed
            ' columns 9 and 11 get them divided by the feed's DM fraction. For example, at 88% DM
            ' a MinVal of 2.2 shows as 2.2 / 0.88 = 2.5. A DM of 0 gives infinity, because these
            ' are Single values.
            MixFeed_Constraint = Mix.OptFCs(Mix_Feed_ID)
            Mix_Display_Constraint_DM_Tons = MixFeed_Constraint.MinVal
            Mix_Display_Constraint_AF_Tons = MixFeed_Constraint.MaxVal
            Mix_Display_Constraint_DM_MT = Mix_Display_Constraint_DM_Tons / (Mix_Optimized_Pct_DM / 100)
            Mix_Display_Constraint_AF_MT = Mix_Display_Constraint_AF_Tons / (Mix_Optimized_Pct_DM / 100)

            .Cells(Row, 0).Value = Mix_Feed_ID                                                          ' Feed-ID
            .Cells(Row, 0).Locked = True
            .Cells(Row, 1).CellType = cbSelect
            .Cells(Row, 1).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(Row, 1).Value = MixFeed_Constraint.Selected                                          ' Selected
            .Cells(Row, 1).Locked = False
            .Cells(Row, 2).Value = GetFeedName(Mix_Feed_ID)                                              ' Name
            .Cells(Row, 2).Locked = True
            ' The feed category picks a decimal-format setting, and the format string then picks
            ' one of the prebuilt number cell types. Any format not listed, such as "0.000000",
            ' falls through to six decimals.
            Select Case Feed_TypeStr
                Case "Forage"
                    Decimal_Places = My.Settings.ForagesDecimalStr
                Case "Conc"
                    Decimal_Places = My.Settings.ConcDecimalStr
                Case "MinVit"
                    Decimal_Places = My.Settings.MinVitDecimalStr
                Case "Composite"
                    Decimal_Places = My.Settings.CompositesDecimalStr
                Case Else
                    Decimal_Places = My.Settings.MinVitDecimalStr
            End Select
            Select Case Decimal_Places
                Case "0"
                    Decimal_Cell = Decimal0Cell
                Case "0.0"
                    Decimal_Cell = Decimal1Cell
                Case "0.00"
                    Decimal_Cell = Decimal2Cell
                Case "0.000"
                    Decimal_Cell = Decimal3Cell
                Case "0.0000"
                    Decimal_Cell = Decimal4Cell
                Case "0.00000"
                    Decimal_Cell = Decimal5Cell
                Case Else
                    Decimal_Cell = Decimal6Cell
            End Select
            .Cells(Row, 3).CellType = Decimal_Cell                                                                      ' Current Dry Matter Amount in Feed Fed
            ' Current amounts and cost are read from fpMixFeeds by the same row index, so both
            ' grids must list the feeds of Mix in the same order. fpMixFeeds columns 2, 4 and 7
            ' (working DM, working as fed, price) map to columns 3, 4 and 7 here.
            .Cells(Row, 3).Value = Me.fpMixFeeds.ActiveSheet.Cells(Row, 2).Value
            .Cells(Row, 3).Locked = True
            .Cells(Row, 4).CellType = Decimal_Cell                                                                      ' Current As Fed Amount in Feed Fed
            .Cells(Row, 4).Value = Me.fpMixFeeds.ActiveSheet.Cells(Row, 4).Value
            .Cells(Row, 4).Locked = True
            .Cells(Row, 7).CellType = Decimal2Cell                                                                      ' Cost
            .Cells(Row, 7).Value = Me.fpMixFeeds.ActiveSheet.Cells(Row, 7).Value
            .Cells(Row, 7).Locked = True
            ' Example with BatchSize 2000 and DM 88%: on an as-fed basis, AFper 25 gives 500 as
            ' fed and 440 DM. On a DM basis, DMper 25 gives 500 / 0.88 ≈ 568.2 as fed, which
            ' converts back to 500 DM.
            If Not IsNothing(optMix) Then
                ' The optimized mix's share of the batch, split as SetUp_Mix_Feeds_Grid splits it.
                If Not BatchSize_DM_Basis Then
                    Mix_Optimized_AF_Tons = optMix.AFper(Mix_Feed_ID) / 100 * BatchSize
                Else
                    Mix_Optimized_AF_Tons = optMix.DMper(Mix_Feed_ID) / 100 * BatchSize / (Mix_Optimized_Pct_DM / 100)
                End If
                ' MFeed and MixFeed are set only in the matching branch above, so the branch taken
                ' here must follow the same feed type.
                If Not Feed_TypeStr = "Composite" Then
                    Mix_Optimized_DM_Tons = Mix_Optimized_AF_Tons * (MFeed.DM / 100)             ' Dry Matter
                Else
                    Mix_Optimized_DM_Tons = Mix_Optimized_AF_Tons * (MixFeed.DM / 100)
                End If
                .Cells(Row, 5).CellType = Decimal_Cell
                .Cells(Row, 5).Value = Mix_Optimized_DM_Tons
                .Cells(Row, 6).CellType = Decimal_Cell
                .Cells(Row, 6).Value = Mix_Optimized_AF_Tons
            Else
                .Cells(Row, 5).CellType = TextCell
                .Cells(Row, 5).Text = "-"
                .Cells(Row, 6).CellType = TextCell
                .Cells(Row, 6).Text = "-"
            End If
            .Cells(Row, 5).Locked = True
            .Cells(Row, 6).Locked = True
            .Cells(Row, 8).CellType = Decimal_Cell
            ' Stored constraint values pass through DisplayWeight for display; OptFCs_Input_Check
            ' applies RetrieveWeight when reading user input back.
            .Cells(Row, 8).Value = DisplayWeight(Mix_Display_Constraint_DM_Tons)                                       ' Optimization Constraint
            .Cells(Row, 8).Locked = False
            .Cells(Row, 9).CellType = Decimal_Cell
            .Cells(Row, 9).Value = DisplayWeight(Mix_Display_Constraint_DM_MT)
            .Cells(Row, 9).Locked = False
            .Cells(Row, 10).CellType = Decimal_Cell
            .Cells(Row, 10).Value = DisplayWeight(Mix_Display_Constraint_AF_Tons)
            .Cells(Row, 10).Locked = False
            .Cells(Row, 11).CellType = Decimal_Cell
            .Cells(Row, 11).Value = DisplayWeight(Mix_Display_Constraint_AF_MT)
            .Cells(Row, 11).Locked = False

            ' Clears any tag on this row; SetUp_Mix_Optimizer re-tags the final feed row after all
            ' rows are built.
            .Rows(Row).Tag = ""
        End With

        OptFCs_SettingUp = False
    End Sub
    ''' <summary>
    ''' Pads the grid with blank locked rows so the visible area is filled. Only visible rows up to
    ''' and including the "Last Row" tag are counted.
    ''' </summary>
    Public Sub SetUp_OptFCs_Excess_Rows()
        Dim Rows_in_Sheet As Integer
        Dim Rows_Count As Integer
        Dim Row_Last As Integer
        Dim Row As Integer

        ' Counts the visible rows up to and including the "Last Row" row. If they fill fewer than
        ' the rows that fit, the missing number of blank rows is appended and the vertical scroll
        ' bar is forced on. Example: 20 rows fit, the tag is at index 13 and two rows are hidden,
        ' so 12 are counted and 8 blank rows are added at indices 14 to 21.
        Rows_in_Sheet = AppearanceFunctions.NumRowsToFit(Me.fpOptFCs)

        If Me.fpOptFCs.ActiveSheet.Rows.Count > 0 Then
            Rows_Count = 0
            For Row = 0 To Me.fpOptFCs.ActiveSheet.Rows.Count - 1
                If CType(Me.fpOptFCs.ActiveSheet.Rows(Row).Tag, String) <> "Last Row" Then
                    If Me.fpOptFCs.ActiveSheet.Rows(Row).Visible = True Then
                        Rows_Count += 1
                    End If
                Else
                    If Me.fpOptFCs.ActiveSheet.Rows(Row).Visible = True Then Rows_Count += 1
                    Row_Last = Row
                    Exit For
                End If
            Next
            If Rows_Count < Rows_in_Sheet Then
                Me.fpOptFCs.ActiveSheet.Rows.Count += Rows_in_Sheet - Rows_Count
                ' Blank rows are formatted starting just after the tagged row.
                For Row = Row_Last + 1 To Row_Last + 1 + (Rows_in_Sheet - Rows_Count) - 1
                    SetUp_Blank_OptFC_Row(Row)
                Next
                Me.fpOptFCs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
            Else
                Me.fpOptFCs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            End If
        Else
            ' An empty sheet is filled entirely with blank rows.
            Me.fpOptFCs.ActiveSheet.Rows.Count = Rows_in_Sheet
            For Row = 0 To Rows_in_Sheet - 1
                SetUp_Blank_OptFC_Row(Row)
            Next
            Me.fpOptFCs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        End If

    End Sub
    ''' <summary>
    ''' Turns every cell of the row into locked text holding a single space, so padding rows cannot
    ''' be edited and show no numbers.
    ''' </summary>
    Public Sub SetUp_Blank_OptFC_Row(Row As Integer)
        Dim Col As Integer
        Dim TxtCell As New TextCellType

        With Me.fpOptFCs.ActiveSheet
            If .Rows.Count - 1 < Row Then
                .Rows.Count = Row - 1
            End If
            For Col = 0 To .Columns.Count - 1
                .Cells(Row, Col).CellType = TxtCell
                .Cells(Row, Col).Text = " "
                .Cells(Row, Col).Locked = True
            Next
        End With
    End Sub

    ''' <summary>
    ''' Handles the Selected checkbox in column 1, which bypasses the EditModeOff path. A rejected
    ''' value is reset to the value held at edit start; otherwise the row is rebuilt from the saved
    ''' constraint.
    ''' </summary>
    Private Sub fpOptFCs_ButtonClicked(sender As Object, e As EditorNotifyEventArgs) Handles fpOptFCs.ButtonClicked
        Dim Row As Integer
        Dim Message As String

        If OptFCs_SettingUp Then Exit Sub

        With Me.fpOptFCs
            Row = e.Row
            Message = "OK"
            Message = OptFCs_Input_Check(.ActiveSheet.ActiveCell)
            If (Message <> "OK") And (Message <> "EXIT") Then
                .ActiveSheet.ActiveCell.Value = optFCs_HoldVal
                MsgBox(Message, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
                Exit Sub
            End If

            SetUp_OptFC_Row(Row)
        End With
    End Sub
    ''' <summary>
    ''' Records the pre-edit value for the editable columns, which are 1 and 8 to 11. This is the
    ''' value restored on rejection and compared against in EditModeOff.
    ''' </summary>
    Private Sub fpOptFCs_EditModeOn(sender As Object, e As EventArgs) Handles fpOptFCs.EditModeOn
        Dim Col As Integer
        Dim Row As Integer

        Row = fpOptFCs.GetRootWorkbook.GetActiveWorkbook.Sheets.Item(0).ActiveCell.Row.Index

        Col = fpOptFCs.GetRootWorkbook.GetActiveWorkbook.Sheets.Item(0).ActiveCell.Column.Index
        Select Case Col
            Case 0, 2, 3, 4, 5, 6, 7
            Case Else
                optFCs_HoldVal = fpOptFCs.GetRootWorkbook.GetActiveWorkbook.Sheets.Item(0).ActiveCell.Value
        End Select
    End Sub
    ''' <summary>
    ''' Validates only when the value actually changed, and only in constraint columns 8 to 11;
    ''' column 1 is left to ButtonClicked. Rebuilding the row refreshes the paired DM or as-fed
    ''' column from the new constraint.
    ''' </summary>
    Private Sub fpOptFCs_EditModeOff(sender As Object, e As EventArgs) Handles fpOptFCs.EditModeOff
        Dim Col As Integer
        Dim Row As Integer
        Dim Message As String

        Message = "OK"
        Row = fpOptFCs.GetRootWorkbook.GetActiveWorkbook.Sheets.Item(0).ActiveCell.Row.Index
        Col = fpOptFCs.ActiveSheet.ActiveCell.Column.Index
        Select Case Col
            Case 0, 1, 2, 3, 4, 5, 6, 7
            Case Else
                If CSng(fpOptFCs.ActiveSheet.ActiveCell.Value) <> CSng(optFCs_HoldVal) Then
                    Message = OptFCs_Input_Check(fpOptFCs.ActiveSheet.ActiveCell)
                    If (Message <> "OK") And (Message <> "EXIT") Then
                        fpOptFCs.ActiveSheet.ActiveCell.Value = optFCs_HoldVal
                        MsgBox(Message, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
                        Exit Sub
                    End If

                    SetUp_OptFC_Row(Row)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Works on a copy of the feed's stored constraint taken from Mix.OptFCs, so nothing is saved
    ''' when validation fails. Returns "OK" after the constraint is written to both Mix and the farm
    ''' database, and returns the localized message otherwise.
    ''' </summary>
    Private Function OptFCs_Input_Check(FC_Cell As Cell) As String
        Dim Row As Integer
        Dim Col As Integer
        Dim MixFC_ID As String
        Dim MixFC_Constraint As JALNENEX.Cattle_Class_Library.MixFeedConstraint
        Dim Constraint As String
        Dim DM_Pct As Single
        Dim AF_Amt As Single

        With Me.fpOptFCs
            Row = .ActiveSheet.ActiveCell.Row.Index
            Col = .ActiveSheet.ActiveCell.Column.Index
            MixFC_ID = .ActiveSheet.Cells(Row, 0).Value
            With Mix.OptFCs(MixFC_ID)
                MixFC_Constraint.FeedID = .FeedID
                MixFC_Constraint.Selected = .Selected
                MixFC_Constraint.MinVal = .MinVal
                MixFC_Constraint.MaxVal = .MaxVal
            End With
            ' Columns map to constraint fields. Column 1 is Selected, columns 8 and 10 are the
            ' dry-matter minimum and maximum, and columns 9 and 11 are the as-fed minimum and
            ' maximum. Any other column changes nothing but is still saved.
            Select Case Col
                Case 1
                    Constraint = "Selected"
                Case 8
                    Constraint = "MinDMAmt"
                Case 9
                    Constraint = "MinAFAmt"
                Case 10
                    Constraint = "MaxDMAmt"
                Case 11
                    Constraint = "MaxAFAmt"
                Case Else
                    Constraint = ""
            End Select
            Select Case Constraint
                Case "Selected"
                    MixFC_Constraint.Selected = CBool(.ActiveSheet.ActiveCell.Value)
                Case "MinDMAmt"
                    ' The new minimum is checked only against the stored maximum, and the new
                    ' maximum only against the stored minimum.
                    AF_Amt = RetrieveWeight(CType(.ActiveSheet.ActiveCell.Value, Single))
                    If AF_Amt > MixFC_Constraint.MaxVal Then
                        OptFCs_Input_Check = RM.GetString("The Minimum Value cannot exceed the Maximum Value.")
                        Exit Function
                    Else
                        MixFC_Constraint.MinVal = AF_Amt
                    End If
                Case "MinAFAmt"
                    If TypeOf (Mix.Feeds(MixFC_ID)) Is JALNENEX.Cattle_Class_Library.clsFeed Then
                        DM_Pct = CType(Mix.Feeds(MixFC_ID), JALNENEX.Cattle_Class_Library.clsFeed).DM
                    Else
                        DM_Pct = CType(Mix.Feeds(MixFC_ID), JALNENEX.Cattle_Class_Library.clsComposite).DM
                    End If
                    ' An as-fed entry is converted to dry matter before storing. For example, 5 as
                    ' fed at 88% DM stores RetrieveWeight(5) × 0.88, which is 4.4 if
                    ' RetrieveWeight leaves the number unchanged.
                    AF_Amt = RetrieveWeight(CType(.ActiveSheet.ActiveCell.Value, Single)) * (DM_Pct / 100)
                    If AF_Amt > MixFC_Constraint.MaxVal Then
                        OptFCs_Input_Check = RM.GetString("The Minimum Value cannot exceed the Maximum Value.")
                        Exit Function
                    Else
                        MixFC_Constraint.MinVal = AF_Amt
                    End If
                Case "MaxDMAmt"
                    AF_Amt = RetrieveWeight(CType(.ActiveSheet.ActiveCell.Value, Single))
                    If AF_Amt < MixFC_Constraint.MinVal Then
                        OptFCs_Input_Check = RM.GetString("The Maximum Value cannot be less than the Minimum Value.")
                        Exit Function
                    Else
                        MixFC_Constraint.MaxVal = AF_Amt
                    End If
                Case "MaxAFAmt"
                    If TypeOf (Mix.Feeds(MixFC_ID)) Is JALNENEX.Cattle_Class_Library.clsFeed Then
                        DM_Pct = CType(Mix.Feeds(MixFC_ID), JALNENEX.Cattle_Class_Library.clsFeed).DM
                    Else
                        DM_Pct = CType(Mix.Feeds(MixFC_ID), JALNENEX.Cattle_Class_Library.clsComposite).DM
                    End If
                    AF_Amt = RetrieveWeight(CType(.ActiveSheet.ActiveCell.Value, Single)) * (DM_Pct / 100)
                    If AF_Amt < MixFC_Constraint.MinVal Then
                        OptFCs_Input_Check = RM.GetString("The Maximum Value cannot be less than the Minimum Value.")
                        Exit Function
                    Else
                        MixFC_Constraint.MaxVal = AF_Amt
                    End If
            End Select
            ' The constraint is applied in memory first and then persisted, and both happen only
            ' once the value has passed the checks.
            Mix.Set_Feed_Constraint(MixFC_Constraint)
            FarmDB_Set_Mix_Feed_Constraint(Mix, MixFC_Constraint)
            OptFCs_Input_Check = "OK"
        End With
    End Function
    ''' <summary>
    ''' Saves the chosen basis and rebuilds the whole grid, since the basis decides which columns
    ''' are hidden.
    ''' </summary>
    Private Sub cboBasis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBasis.SelectedIndexChanged
        If SettingUp Then Exit Sub

        My.Settings.Mixes_Optimizer_Basis = Me.cboBasis.SelectedIndex
        My.Settings.Save()
        SetUp_Mix_Optimizer()
    End Sub
    ''' <summary>
    ''' fpMixFeeds is rebuilt first because SetUp_OptFC_Row copies the current amounts and cost from
    ''' that grid by row index; reversing the order would show the old amounts.
    ''' </summary>
    Private Sub nudDesignAFAmt_ValueChanged(sender As Object, e As EventArgs) Handles nudDesignAFAmt.ValueChanged
        If SettingUp Then Exit Sub

        SetUp_Mix_Feeds_Grid()
        SetUp_Mix_Optimizer()
    End Sub
End Class
