' Builds the preview side of the mix form. Choosing a ration loads two copies of that cattle
' record, one fed the original mix and one fed the edited mix, and fills a recipe grid and an
' outputs grid from them. SetUp_Preview_Grids reads the DM amounts typed into the mix-feeds grid
' and rebuilds the edited copy. It then puts both mixes into their rations at the DM the ration
' already feeds of the mix, and only after that draws the outputs. The recipe grid is filled
' recursively: a composite whose formula is shown gets a header row tagged with the composite,
' followed by hidden rows for its contents, and clicking the header toggles them. After each fill
' or toggle, locked blank padding rows make the grid fill its height, so the vertical scroll bar
' appears only when the data overflow.
Imports FarPoint.Win.Spread
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reacts only to user changes. SettingUp makes it exit while the form itself is setting
    ''' selections.
    ''' </summary>
    Private Sub cboRation_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboRation.SelectedIndexChanged
        If SettingUp = True Then Exit Sub
        If cboRation.SelectedIndex >= 0 Then
            Dim Indx As Integer = cboRation.SelectedIndex
            ' Locations and Cattle run parallel to the combo's items, so one index picks the
            ' location and the cattle ID of the same record.
            Dim C_Loc As String = Locations(Indx)
            Dim C_ID As String = Cattle(Indx)
            ' The record is loaded twice so that changing the mix in the second copy leaves the
            ' first untouched for comparison.
            workingC = New clsCattle(FarmDB_Get_Cattle(C_Loc, C_ID), "N/A", True)
            workingC_w_New_Mix = New clsCattle(FarmDB_Get_Cattle(C_Loc, C_ID), "N/A", True)
            ' Swaps the edited Mix into the second copy's recipe, and Evaluate recomputes that
            ' copy's results.
            workingC_w_New_Mix.Ration.Recipe.Replace_Feed(Mix)
            workingC_w_New_Mix.Evaluate()
            ' SettingUp is raised around this assignment so that any handler guarded by the same
            ' flag exits, and both combos end on the same index.
            SettingUp = True
            cboRation_MF.SelectedIndex = Indx
            SettingUp = False
        Else
            ' With no selection, both working copies are cleared, so the grid setup below draws an
            ' empty recipe.
            PreviewMixID = ""
            workingC = Nothing
            workingC_w_New_Mix = Nothing
        End If
        SetUp_Preview_Grids()
    End Sub

    ''' <summary>
    ''' Layout is suspended for both grids while they are rebuilt and resumed only after sizing, so
    ''' they redraw once.
    ''' </summary>
    Public Sub SetUp_Preview_Grids()

        fpRecipe.SuspendLayout()
        fpOutputs.SuspendLayout()
        SetUp_Recipe()
        If Not IsNothing(workingC) Then
            ' Takes a fresh copy of workingC, replacing the copy made when the ration was
            ' selected.
            workingC_w_New_Mix = New clsCattle(workingC, "N/A", True)
            Dim editedMix As New clsComposite(Mix)
            Dim FeedIDs As New List(Of String)
            Dim DMFed As New List(Of Single)
            ' DM the ration currently feeds of this mix, read before any editing. For example, if
            ' the ration feeds 10 DM of the mix, both the original and the edited mix are applied
            ' at 10, so only the proportions differ.
            Dim RationFedDM As Single = workingC.Ration.DMFed(Mix.ID)
            Dim sh As SheetView
            sh = fpMixFeeds.ActiveSheet
            If Mix.Feeds.Count > 0 Then
                ' Row ndx of fpMixFeeds is read as feed ndx of Mix: column 0's tag holds the feed
                ' ID and column 2 the DM amount. The grid must therefore hold at least
                ' Mix.Feeds.Count rows, in the mix's order.
                For ndx = 0 To Mix.Feeds.Count - 1
                    FeedIDs.Add(CStr(sh.Cells(ndx, 0).Tag))
                    DMFed.Add(CType(sh.Cells(ndx, 2).Value, Single))
                Next
                ' Reshapes editedMix from the typed DM amounts. It is skipped for an empty mix,
                ' which leaves editedMix a plain copy of Mix.
                editedMix.Adjust_Mix_With_DM_Amounts(FeedIDs, DMFed)
            End If
            sh = Nothing
            ' The original copy gets orgMix and the new copy gets editedMix, both at the same DM,
            ' before the outputs are drawn below.
            workingC.Edit_Ration_Composite(orgMix, RationFedDM)
            workingC_w_New_Mix.Edit_Ration_Composite(editedMix, RationFedDM)
        End If
        SetUp_Ration_Outputs()

        Size_Preview_Grids()
        fpRecipe.ResumeLayout()
        fpOutputs.ResumeLayout()
        fpRecipe.Visible = True
        fpOutputs.Visible = True

    End Sub

    Public Sub SetUp_Recipe()

        ' Total DM of the whole ration, or 0 without cattle. Fill_Recipe_Grid reads 0 as "not
        ' supplied" and asks workingC again.
        Dim RationsDMFed As Single = 0
        If Not workingC Is Nothing Then
            RationsDMFed = workingC.TotalDMFed
        Else
            RationsDMFed = 0
        End If
        Fill_Recipe_Grid(RationsDMFed)

    End Sub

    ''' <summary>
    ''' Rebuilds the recipe grid. Each feed gets a row, a blank row follows, then a Total row and 30
    ''' locked spare rows, and the padding routine then trims or extends them.
    ''' </summary>
    Public Sub Fill_Recipe_Grid(Optional ByVal TotalDMFed As Single = 0)

        Dim ColDataEntry As New FarPoint.Win.Spread.CellType.TextCellType
        Dim TotalDateRows As Integer
        Dim dmFed As New List(Of Single)
        Dim asFed As New List(Of Single)
        Dim HiddenAmtCell As New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim FeedCheckCell As New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim NRows As Integer
        Dim DM_Cell As CellType.NumberCellType
        Dim strColName As String
        Dim NumDecDisp As Integer

        TotalDateRows = -1
        NRows = -1
        FeedCheckCell.ThreeState = False
        strColName = RM.GetString("Feed")

        Me.fpRecipe.SuspendLayout()

        ' workingC may be Nothing here. Reading TotalDMFed then raises NullReferenceException, and
        ' the Catch leaves the total at 0.
        If TotalDMFed = 0 Then
            'Get Total DM Fed
            Try
                TotalDMFed = workingC.TotalDMFed
            Catch ex As Exception
                TotalDMFed = 0
            End Try
        End If

        With fpRecipe
            .Font = My.Settings.ProgramFont
            .FocusRenderer = noFocus
        End With
        With fpRecipe.Sheets(0)
            .GrayAreaBackColor = Color.White  'Default, Not SystemColors.ControlLightLight
            .ColumnHeader.AutoText = HeaderAutoText.Blank
            .ColumnHeader.DefaultStyle.Renderer = ecr
            ' Four columns: name, DM per day, as-fed per day, and a hidden feed-ID column.
            .Columns.Count = 4
            .ColumnHeader.Rows.Count = 1
            .RowHeader.AutoText = HeaderAutoText.Blank
            .RowHeader.Visible = False
            .RowHeader.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
            .RowHeader.Columns(0).VerticalAlignment = CellVerticalAlignment.Center
            .ColumnHeader.Cells(0, 0).Text = RM.GetString("Feed")
            If My.Settings.Metric = True Then
                .ColumnHeader.Cells(0, 1).Text = RM.GetString("kg/day") & " (" & RM.GetString("DM") & ")"
            Else
                .ColumnHeader.Cells(0, 1).Text = RM.GetString("lbs/day") & " (" & RM.GetString("DM") & ")"
            End If
            .ColumnHeader.Cells(0, 2).CellType = Nothing
            If My.Settings.Metric = True Then
                .ColumnHeader.Cells(0, 2).Text = RM.GetString("kg/day") & " (" & RM.GetString("AF") & ")"
            Else
                .ColumnHeader.Cells(0, 2).Text = RM.GetString("lbs/day") & " (" & RM.GetString("AF") & ")"
            End If
            .ColumnHeader.Cells(0, 3).Text = RM.GetString("Feed-ID")
            .Columns(3).Visible = False

            'Version 2.9.141115
            .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .SheetCornerStyle.BackColor = Color.WhiteSmoke
            .Rows.Count = 0
            .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(1).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(2).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(3).HorizontalAlignment = CellHorizontalAlignment.Center
            'End Version 2.9.141115
            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor
            .Rows.Count = 0
            ' Feed rows and totals are drawn only when there are cattle with a recipe. Otherwise a
            ' single placeholder row is used.
            If Not IsNothing(workingC) AndAlso Not IsNothing(workingC.Ration.Recipe) Then
                NumDecDisp = 0
                NRows = 0
                ' NRows carries the next free row. Fill_Recipe_Grid_Row returns the row after
                ' everything it wrote, nested composite contents included, and raises NumDecDisp
                ' to the most decimals any row used.
                For ndx = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                    Dim FeedID As String = workingC.Ration.Recipe.FeedID(ndx)
                    NRows = Fill_Recipe_Grid_Row(NRows, workingC.Ration.Recipe.Feeds(ndx), workingC.Ration.DMFed(ndx), workingC.Ration.AsFed(ndx), NumDecDisp, 0)
                Next

                ' The totals use the widest decimal format of any row, so forages at "0.0" and
                ' minerals at "0.000" give a Total shown with 3 decimals.
                Select Case NumDecDisp
                    Case 0
                        DM_Cell = Decimal0Cell
                    Case 1
                        DM_Cell = Decimal1Cell
                    Case 2
                        DM_Cell = Decimal2Cell
                    Case 3
                        DM_Cell = Decimal3Cell
                    Case 4
                        DM_Cell = Decimal4Cell
                    Case 5
                        DM_Cell = Decimal5Cell
                    Case Else
                        DM_Cell = Decimal6Cell
                End Select

                ' Each row call adds exactly one row, so NRows equals Rows.Count here. Adding 2
                ' rows and moving NRows by 1 leaves one blank separator, with Total in the last
                ' row.
                .Rows.Count += 2
                NRows += 1
                .Cells(NRows, 1).CellType = DM_Cell
                .Cells(NRows, 2).CellType = DM_Cell
                .Cells(NRows, 3).CellType = DM_Cell
                .Cells(NRows, 0).Value = RM.GetString("Total")
                .Cells(NRows, 0).Locked = True
                If RM.GetString("Total").Length > strColName.Length Then
                    strColName = RM.GetString("Total")
                End If
                .Cells(NRows, 1).Value = DisplayWeight(TotalDMFed)
                ' The recipe derives the as-fed total from the DM total.
                .Cells(NRows, 2).Value = DisplayWeight(workingC.Ration.Recipe.Get_TotalAsFed(TotalDMFed))
                .Cells(NRows, 1).Locked = True
                .Cells(NRows, 2).Locked = True
                .Rows(NRows).Locked = True
                ' The "Last Row" tag marks the end of the data for RecipeVerticalScrollBarPresent
                ' and SetUp_Ration_Excess_Rows.
                .Rows(NRows).Tag = "Last Row"
                ' TotalDateRows holds the Total row's index, so TotalDateRows - 1 below is the
                ' separator row.
                TotalDateRows = .Rows.Count - 1
                .Columns(0).Visible = True
                .Columns(1).Visible = True
                .Columns(2).Visible = True
                .Columns(3).Visible = False
                Dim ndx1 As Integer = 0
                ' Walks every row before the last. A row whose tag is numeric N hides the N rows
                ' after it and jumps past them; any other tag steps one row.
                Do Until ndx1 >= .Rows.Count - 1
                    If IsNumeric(.Rows(ndx1).Tag) Then
                        If CInt(.Rows(ndx1).Tag) > 0 Then
                            'Hide compositie feeds rows
                            For ndx2 As Integer = ndx1 + 1 To ndx1 + CInt(.Rows(ndx1).Tag)
                                .Rows(ndx2).Visible = False
                            Next
                            ndx1 = ndx1 + (CInt(.Rows(ndx1).Tag) + 1)
                        Else
                            ndx1 = ndx1 + 1
                        End If
                    Else
                        ndx1 += 1
                    End If
                Loop
                ' Adds 30 spare rows under the Total. The loop below gives them blank labels and
                ' locks everything from the Total row down.
                .Rows.Count += 30
                .Rows(TotalDateRows - 1).Locked = True
                'Set Locked
                For ndx = TotalDateRows To .Rows.Count - 1
                    .Rows(ndx).Label = " "
                    .Rows(ndx).Locked = True
                Next
                .Columns(0).Locked = True
                .Rows(.Rows.Count - 2).Locked = True
                For ndx = 0 To 2
                    ' Each of the three visible columns is made 1.2 times its preferred width, so
                    ' the text has room.
                    fpRecipe.Sheets(0).Columns(ndx).Width = 1.2 * .Columns(ndx).GetPreferredWidth()
                Next
            Else
                ' Without a recipe, a single row tagged "Last Row" gives the padding routine an
                ' end-of-data marker.
                .Rows.Count = 1
                For ndx = 0 To 2
                    .Columns(ndx).Width = 1.2 * .Columns(ndx).GetPreferredWidth()
                    .Columns(ndx).Locked = True
                    .Columns(ndx).Visible = True
                Next
                .Rows(.Rows.Count - 1).Tag = "Last Row"
            End If
        End With

        ' Padding and the scroll-bar choice run after the contents are final, because they count
        ' data and hidden rows.
        SetUp_Ration_Excess_Rows()
        fpRecipe.HorizontalScrollBarPolicy = ScrollBarPolicy.Never
        fpRecipe.ResumeLayout()
        fpRecipe.Focus()
        ' DoEvents lets the rebuilt grid paint before the caller continues.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Writes one feed at row Rw and returns the next free row. Level indents the name three spaces
    ''' per nesting level. MaxNumDec is only ever raised.
    ''' </summary>
    Public Function Fill_Recipe_Grid_Row(ByVal Rw As Integer, Fd As Object,
                                         ByVal DMFed As Single, ByVal AsFed As Single,
                                         ByRef MaxNumDec As Integer, ByVal Level As Integer,
                                         Optional ByVal HideRow As Boolean = False) As Integer
        'This function Sets UP the DM_Feed Recipe grid for Mix Simulator.

        Dim DataEntry As New CellType.TextCellType
        Dim ColNam As String
        Dim FeedID As String
        Dim FdType As String
        Dim RecipeSheet As SheetView

        If TypeOf Fd Is clsFeed Then
            FeedID = DirectCast(Fd, clsFeed).ID
            FdType = DirectCast(Fd, clsFeed).FeedType
            ' Checks are made in order, so a type containing both "Forage" and "Min/Vit" counts as
            ' forage. Additives share the mineral/vitamin format.
            If FdType.Contains("Forage") Then
                FdType = "Forage"
            ElseIf FdType.Contains("Min/Vit") Then
                FdType = "MinVit"
            ElseIf FdType.Contains("Additive") Then
                FdType = "MinVit"
            Else
                FdType = "Conc"
            End If
        Else
            ' Anything that is not a clsFeed is treated as a clsComposite. DirectCast throws
            ' InvalidCastException for any other type.
            FeedID = DirectCast(Fd, clsComposite).ID
            FdType = "Composite"
        End If

        Dim decStr As String
        Dim MaxDec As CellType.NumberCellType

        If Level > 0 Then
            ColNam = ""
            For ndx = 0 To Level - 1
                ColNam &= "   "
            Next
        Else
            ColNam = ""
        End If

        RecipeSheet = fpRecipe.ActiveSheet
        RecipeSheet.Rows.Count += 1
        If TypeOf Fd Is clsFeed Then
            RecipeSheet.Cells(Rw, 0).Value = ColNam & GetSimplestFeedID(FeedID)
            RecipeSheet.Rows(Rw).Tag = ""
        Else
            ' Only a composite whose formula is displayed gets the composite tag and the expand
            ' hint. fpRecipe_CellClick uses the tag's type to recognise an expandable row. A
            ' hidden-formula composite is tagged "" like a plain feed and gets no child rows.
            If DirectCast(Fd, clsComposite).Display_Formula Then
                RecipeSheet.Cells(Rw, 0).Value = ColNam & GetSimplestFeedID(FeedID) & "  (" & RM.GetString("Click to expand...") & ")"
                RecipeSheet.Rows(Rw).Tag = DirectCast(Fd, clsComposite)
            Else
                RecipeSheet.Cells(Rw, 0).Value = ColNam & GetSimplestFeedID(FeedID)
                RecipeSheet.Rows(Rw).Tag = ""
            End If
        End If
        RecipeSheet.Cells(Rw, 0).Locked = True

        Select Case FdType
            Case "Forage"
                decStr = My.Settings.ForagesDecimalStr
            Case "Conc"
                decStr = My.Settings.ConcDecimalStr
            Case "MinVit"
                decStr = My.Settings.MinVitDecimalStr
            Case "Composite"
                decStr = My.Settings.CompositesDecimalStr
            Case Else
                decStr = My.Settings.MinVitDecimalStr
        End Select

        ' Maps the decimal format string to a number cell type. "0" leaves MaxNumDec as it is, and
        ' any format not listed falls to 6 decimals.
        Select Case decStr
            Case "0"
                MaxDec = Decimal0Cell
            Case "0.0"
                MaxDec = Decimal1Cell
                If MaxNumDec < 1 Then MaxNumDec = 1
            Case "0.00"
                MaxDec = Decimal2Cell
                If MaxNumDec < 2 Then MaxNumDec = 2
            Case "0.000"
                MaxDec = Decimal3Cell
                If MaxNumDec < 3 Then MaxNumDec = 3
            Case "0.0000"
                MaxDec = Decimal4Cell
                If MaxNumDec < 4 Then MaxNumDec = 4
            Case "0.00000"
                MaxDec = Decimal5Cell
                If MaxNumDec < 5 Then MaxNumDec = 5
            Case Else
                MaxDec = Decimal6Cell
                If MaxNumDec < 6 Then MaxNumDec = 6
        End Select


        RecipeSheet.Cells(Rw, 1).CellType = MaxDec
        RecipeSheet.Cells(Rw, 2).CellType = MaxDec

        'Set DMFed -- Column 1
        RecipeSheet.Cells(Rw, 1).Value = DisplayWeight(DMFed)
        RecipeSheet.Cells(Rw, 1).Locked = True
        'Set AsFed -- Column 2
        RecipeSheet.Cells(Rw, 2).Value = DisplayWeight(AsFed)
        RecipeSheet.Cells(Rw, 2).Locked = True
        'Set Feed ID - Column 3
        RecipeSheet.Cells(Rw, 3).Value = FeedID

        ' Name colour for a composite: DarkRed when its password is missing, when its source is
        ' "BELTANIX" and not the user's own, or when its formula is not shown. DarkGreen when it
        ' comes from another source, and Blue when it is the user's own.
        If FdType = "Composite" Then
            If Not Feed_Password_Present(DirectCast(Fd, clsComposite).Password) Then
                RecipeSheet.Cells(Rw, 0).ForeColor = Color.DarkRed
            ElseIf Farm(FeedID).Source <> My.Settings.UserID And Farm(FeedID).Source = "BELTANIX" Then
                RecipeSheet.Cells(Rw, 0).ForeColor = Color.DarkRed
            ElseIf Not DirectCast(Fd, clsComposite).Display_Formula Then
                RecipeSheet.Cells(Rw, 0).ForeColor = Color.DarkRed
            ElseIf Farm(FeedID).Source <> My.Settings.UserID Then
                RecipeSheet.Cells(Rw, 0).ForeColor = Color.DarkGreen
            Else
                RecipeSheet.Cells(Rw, 0).ForeColor = Color.Blue
            End If
        Else
            RecipeSheet.Cells(Rw, 0).ForeColor = Color.Black
        End If

        RecipeSheet.RowHeader.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
        RecipeSheet.Rows(Rw).VerticalAlignment = CellVerticalAlignment.General

        ' Children are written with HideRow True, so a composite's contents start collapsed, while
        ' top-level rows stay visible.
        If HideRow Then RecipeSheet.Rows(Rw).Visible = False

        If FdType = "Composite" Then
            If DirectCast(Fd, clsComposite).Display_Formula Then
                Rw += 1
                If DirectCast(Fd, clsComposite).Feeds.Count > 0 Then
                    For ndx = 0 To DirectCast(Fd, clsComposite).Feeds.Count - 1
                        ' DMper and AFper are percentages of the composite. A composite fed 8 DM
                        ' with a feed at 25% DM gives that child 2, and grandchildren scale the
                        ' same way from the child's amount.
                        Rw = Fill_Recipe_Grid_Row(Rw, DirectCast(Fd, clsComposite).Feeds(ndx),
                                                  DirectCast(Fd, clsComposite).DMper(ndx) / 100 * DMFed, DirectCast(Fd, clsComposite).AFper(ndx) / 100 * AsFed,
                                                  MaxNumDec, Level + 1, True)
                    Next
                End If
            Else
                Rw += 1
            End If
        Else
            Rw += 1
        End If

        Return Rw

    End Function

    ''' <summary>
    ''' Counts every row a mix occupies once fully expanded. A composite adds its own row plus its
    ''' contents when its formula is displayed, so 2 feeds and a displayed composite of 3 feeds
    ''' gives 6.
    ''' </summary>
    Public Function Get_Num_Mix_Feed_Rows(ByVal M As clsComposite) As Integer

        Dim Num As Integer = 0
        If M.Feeds.Count > 0 Then
            For ndx = 0 To M.Feeds.Count - 1
                If TypeOf M.Feeds(ndx) Is clsFeed Then
                    Num += 1
                Else
                    Num += 1 'Add composite row
                    If DirectCast(M.Feeds(ndx), clsComposite).Display_Formula Then Num += Get_Num_Mix_Feed_Rows(DirectCast(M.Feeds(ndx), clsComposite))
                End If
            Next
        End If

        Return Num

    End Function

    ''' <summary>
    ''' Counts rows up to and including the "Last Row" row, or all rows if none is tagged, hidden
    ''' rows included. Reports true when that count reaches the number of rows that fit.
    ''' </summary>
    Public Function RecipeVerticalScrollBarPresent() As Boolean

        Dim nRow As Integer
        Dim NumRowToHold As Integer

        nRow = NumRowsToFit(fpRecipe)
        ' On an empty sheet NumRowToHold stays 0, so the result is true only when no rows fit.
        If fpRecipe.ActiveSheet.Rows.Count > 0 Then
            NumRowToHold = 0
            For ndx = 0 To fpRecipe.ActiveSheet.Rows.Count - 1
                If Not (TypeOf fpRecipe.ActiveSheet.Rows(ndx).Tag Is String AndAlso Trim(CStr(fpRecipe.ActiveSheet.Rows(ndx).Tag)) = "Last Row") Then
                    NumRowToHold += 1
                Else
                    NumRowToHold += 1
                    Exit For
                End If
            Next
        End If

        If NumRowToHold >= nRow Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Resizes the sheet so data plus padding exactly fill the visible height. The bar is turned
    ''' off when everything fits and left to the grid otherwise.
    ''' </summary>
    Public Sub SetUp_Ration_Excess_Rows()

        'This procedure simply ensures that there are enough rows to actually test for the necessity of a scroll bar, if one is necessary. 
        'In Mix Composite it actually used a Boolean but that is misleading as I do not understand it. I would rather use this, and test for data lines
        'and actual visible rows and update this as necessary, if the size changes
        Dim Rows_to_Fit As Integer  'Number of rows needed to fill up the gird modified and prepared all ready
        Dim Current_Row As Integer  'The number of rows needed to actually contain all of the data and ALL hidden rows both identified as false
        Dim HiddenRows As Integer 'Number of Hiddne Rows

        Rows_to_Fit = NumRowsToFit(fpRecipe)  'This is the number of rows needed to fill it up
        HiddenRows = 0
        If fpRecipe.ActiveSheet.Rows.Count > 0 Then
            Current_Row = 0  'Current Row indicates the number of actual rows needed to contain all of the data.
            For ndx = 0 To fpRecipe.ActiveSheet.Rows.Count - 1
                ' Composite header rows carry a non-string tag and still count as data. Counting
                ' stops at the "Last Row" row.
                If TypeOf (fpRecipe.ActiveSheet.Rows(ndx).Tag) Is String Then 'The length indicated a data row
                    If Not Trim(CStr(fpRecipe.ActiveSheet.Rows(ndx).Tag)) = "Last Row" Then
                        Current_Row += 1
                    Else
                        Current_Row += 1
                        Exit For
                    End If
                Else
                    Current_Row += 1
                End If
                ' Hidden rows before the stop point take no height, so each one needs an extra
                ' padding row to fill the view.
                If fpRecipe.ActiveSheet.Rows(ndx).Visible = False Then
                    HiddenRows += 1
                End If
            Next
            ' Example: 12 rows fit, 3 are hidden and there are 10 data rows, so the sheet becomes
            ' 15 rows and rows 10 to 14 are blanked. Setting Rows.Count can also shrink the sheet,
            ' dropping spare rows past that count.
            If Current_Row < Rows_to_Fit + HiddenRows Then
                fpRecipe.ActiveSheet.Rows.Count = Rows_to_Fit + HiddenRows  'fills it up and causes the scrool bar to appear is necessary, either way
                For ndx = Current_Row To Rows_to_Fit + HiddenRows - 1
                    SetUp_Blank_Recipe_Row(ndx)
                Next
                fpRecipe.VerticalScrollBarPolicy = ScrollBarPolicy.Never
            Else
                fpRecipe.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            ' An empty sheet is filled with blank rows only.
            fpRecipe.ActiveSheet.Rows.Count = Rows_to_Fit
            For ndx = 0 To Rows_to_Fit - 1
                SetUp_Blank_Recipe_Row(ndx)
            Next
            fpRecipe.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
        End If

    End Sub
    ''' <summary>
    ''' Turns one row into locked blank text cells holding a single space, so padding rows can't be
    ''' edited or expanded.
    ''' </summary>
    Public Sub SetUp_Blank_Recipe_Row(ByVal Row As Integer)

        Dim aSht As SheetView
        Dim temp_Blank_Cell As New FarPoint.Win.Spread.CellType.TextCellType
        aSht = fpRecipe.ActiveSheet
        If aSht.Rows.Count - 1 < Row Then aSht.Rows.Count = Row - 1
        For ndx = 0 To aSht.Columns.Count - 1
            aSht.Cells(Row, ndx).CellType = temp_Blank_Cell
            aSht.Cells(Row, ndx).Text = " "
            aSht.Cells(Row, ndx).Locked = True
        Next
        aSht.SetRowExpandable(Row, False)
        aSht = Nothing
    End Sub

    ''' <summary>
    ''' Toggles a composite's child rows when its row, tagged with a clsComposite, is clicked.
    ''' </summary>
    Private Sub fpRecipe_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpRecipe.CellClick

        Dim R As Integer = e.Row
        If TypeOf fpRecipe.ActiveSheet.Rows(R).Tag Is clsComposite Then
            'Expand the composite feed in the recipe to its feed rows
            Dim txt As String = fpRecipe.ActiveSheet.Cells(R, 0).Text
            Dim nRows As Integer
            Dim ShowRows As Boolean
            Dim newTxt As String
            ' The open or closed state is read from the caption suffix. The localized hints and
            ' the suffix format must match those written in Fill_Recipe_Grid_Row.
            If txt.Contains(RM.GetString("Click to expand...")) Then
                ShowRows = True
                newTxt = txt.Replace("  (" & RM.GetString("Click to expand...") & ")", "") &
                                    "  (" & RM.GetString("Click to close...") & ")"
                ' Expanding shows only the direct child rows, so nested composites stay
                ' collapsed.
                nRows = DirectCast(fpRecipe.ActiveSheet.Rows(R).Tag, clsComposite).Feeds.Count
            Else
                ShowRows = False
                newTxt = txt.Replace("  (" & RM.GetString("Click to close...") & ")", "") &
                                    "  (" & RM.GetString("Click to expand...") & ")"
                ' Collapsing takes the fully expanded row count, so nested descendants are hidden
                ' too.
                nRows = Get_Num_Mix_Feed_Rows(fpRecipe.ActiveSheet.Rows(R).Tag)
            End If
            fpRecipe.ActiveSheet.Cells(e.Row, 0).Value = newTxt
            If ShowRows Then
                ' nxt visits only direct children. After an expandable sub-composite it skips that
                ' composite's descendants, which stay hidden. Example: children A, S (2 feeds,
                ' formula shown), B show rows R+1 and R+2, skip R+3 and R+4, and show R+5.
                Dim nxt As Integer = R + 1
                For ndx = 0 To nRows - 1
                    fpRecipe.ActiveSheet.Rows(nxt).Visible = True
                    If TypeOf fpRecipe.ActiveSheet.Rows(nxt).Tag Is clsComposite Then
                        nxt += Get_Num_Mix_Feed_Rows(DirectCast(fpRecipe.ActiveSheet.Rows(nxt).Tag, clsComposite))
                    End If
                    nxt += 1
                Next
            Else
                ' Each nested composite left open is relabelled "expand", so its caption matches
                ' its now-hidden children when the parent is reopened.
                For ndx = R + 1 To R + nRows
                    fpRecipe.ActiveSheet.Rows(ndx).Visible = False
                    'Close any other expanded formulas within the hidden rows
                    If fpRecipe.ActiveSheet.Cells(ndx, 0).Text.Contains(RM.GetString("Click to close...")) = True Then
                        txt = fpRecipe.ActiveSheet.Cells(ndx, 0).Text
                        newTxt = txt.Replace("  (" & RM.GetString("Click to close...") & ")", "") &
                                "  (" & RM.GetString("Click to expand...") & ")"
                        fpRecipe.ActiveSheet.Cells(ndx, 0).Value = newTxt
                    End If
                Next
            End If
            ' The visible row count has changed, so padding and the scroll bar are recomputed.
            SetUp_Ration_Excess_Rows()
        End If

    End Sub

End Class
