Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle_Class_Library.ModelEnums
Imports dotCattle_to_Feedsheets
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

    ' Whether or not we are in Mixes form. Prevents action and change event firing in some procedures.

    'Contains a list of mix IDs, in the same order as the items in the cboMixFeeds combobox.

    ' An unaltered version of a mix.

    ' An altered version of a mix, if any. (hasn't been saved yet, alters wouldn't be in the composite).


    ' COMPOSITE OUTPUTS TAB

    ' For some reason, button cells being used as blank ones have very dark blank grid lines instead of the usual light. 
    'So I have to use text cells instead for blanks, so I don't use the button ones for the button ones (arrraugh. Ill-feeling-drawing-dot-character).

    'The cattle being used for the outputs tab's "working with mix" option.


    'Populates the outputs tab and sets appearance, rendering, etc.
    Public Sub SetUp_Ration_Outputs()
        ' While this flag is set, SetUp_Ration_Output_Row also assigns cell types and locks.
        ' It is cleared at the end of this method.
        SettingUp_RationOutputs = True
        RO_RowHeader_Default_Color = Color.FromArgb(245, 245, 245)

        fpOutputs.Font = My.Settings.ProgramFont
        fpOutputs.FocusRenderer = noFocus

        With fpOutputs.Sheets(0)

            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            .ColumnHeader.DefaultStyle.Renderer = ecr
            .Columns.Count = 7
            .GrayAreaBackColor = Color.White

            .Columns(1).Label = RM.GetString("Safe Min")
            .Columns(2).Label = RM.GetString("Min")
            .Columns(3).Label = RM.GetString("Org. Value")
            .Columns(4).Label = RM.GetString("Cur. Value")
            .Columns(5).Label = RM.GetString("Max")
            .Columns(6).Label = RM.GetString("Safe Max")


            ' The grid is filled only when working cattle exist and are fed some dry matter.
            ' Otherwise one locked placeholder row, tagged "Last Row", is left for the padding
            ' routines.
            If workingC IsNot Nothing AndAlso workingC.TotalDMFed > 0 Then

                If workingC.RecipeOutputs.Count > 0 Then

                    .Rows.Count = workingC.RecipeOutputs.Count
                    ' The stripe is reset so the first visible row gets EvenRowColor. The rows
                    ' then alternate by visible rows only, so hidden rows do not break the
                    ' pattern.
                    LastVisibleRowEven = False
                    For Row As Integer = 0 To workingC.RecipeOutputs.Count - 1
                        SetUp_Ration_Output_Row(Row)
                        ' Every row's tag is cleared first so that a "Last Row" marker left
                        ' over from an earlier fill cannot end the excess-row count early.
                        ' Only the final row carries the marker.
                        .Rows(Row).Tag = ""
                    Next
                    .Rows(.Rows.Count - 1).Tag = "Last Row"

                End If

            Else
                .Rows.Clear()
                .Rows.Count = 1
                .Rows(0).Locked = True
                .Rows(0).Tag = "Last Row"
            End If
            .RowHeader.DefaultStyle.Renderer = erhr
            .RowHeader.Columns(0).Width = CSng(.RowHeader.Columns(0).GetPreferredWidth)
            .RowHeader.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left

            .Columns(0).Visible = False

        End With

        fpOutputs.HorizontalScrollBarPolicy = ScrollBarPolicy.Never


        ' Sizing must follow the fill, because it measures the visible row labels and then
        ' pads the grid with blank rows.
        Size_Ration_Outputs()
        fpOutputs.Visible = True
        SettingUp_RationOutputs = False
    End Sub

    ''' <summary>
    ''' Fills one output row from workingC.RecipeOutputs(Row). Row must lie within that list,
    ''' and both workingC and workingC_w_New_Mix must be set. OrgV comes from the working cattle
    ''' and CurV from the cattle on the altered mix.
    ''' </summary>
    Public Sub SetUp_Ration_Output_Row(Row As Integer)

        Dim Output As RationOutput = workingC.RecipeOutputs(Row)

        Dim ROOL As String = Output.Output

        Dim SafeMinColor As Color = Color.FromArgb(Output.MinColor)
        Dim SafeMaxColor As Color = Color.FromArgb(Output.MaxColor)
        Dim SMInt As Integer = Output.MinColor
        Dim SxInt As Integer = Output.MaxColor
        Dim InYellow As Boolean
        Dim InYellow_lw As Boolean
        Dim HideROValuesBool As Boolean = False

        Dim ROO As String
        Dim ROSM As Single, ROM As Single, ROX As Single, ROSX As Single, OrgV As Single, CurV As Single

        Dim InGreen As Boolean
        Dim InGreen_lw As Boolean

        ROO = Get_Ration_Output_Label(workingC, ROOL)

        ROSM = Output.SafeMinVal
        ROM = Output.MinVal
        ROX = Output.MaxVal
        ROSX = Output.SafeMaxVal
        OrgV = Get_Ration_Output_Value(ROOL, workingC)
        CurV = Get_Ration_Output_Value(ROOL, workingC_w_New_Mix)


        Select Case Output.Output
            ' Only the DMI limits pass through DisplayWeight. Other outputs show their limits
            ' as stored.
            Case "DMI", "DMI_NRC"
                ROSM = DisplayWeight(Output.SafeMinVal)
                ROM = DisplayWeight(Output.MinVal)

                ROX = DisplayWeight(Output.MaxVal)
                ROSX = DisplayWeight(Output.SafeMaxVal)
            Case "ME Prod"
                ' This is a substring match, so any AnimalType containing "Lactating" takes
                ' the milk branch.
                If workingC.AnimalType.Contains("Lactating") Then
                    OrgV = DisplayWeight(workingC.ME_AllowableMilk)
                    CurV = DisplayWeight(workingC_w_New_Mix.ME_AllowableMilk)
                    ' ME and MP production limits are stored as percentages of the target
                    ' production: milk for lactating animals, ADG otherwise. For example,
                    ' SafeMinVal 90 with a displayed MilkProduction of 30 gives ROSM = 0.9 *
                    ' 30 = 27.
                    ROSM = (Output.SafeMinVal / 100) * DisplayWeight(workingC.MilkProduction)
                    ROM = (Output.MinVal / 100) * DisplayWeight(workingC.MilkProduction)
                    ROX = (Output.MaxVal / 100) * DisplayWeight(workingC.MilkProduction)
                    ROSX = (Output.SafeMaxVal / 100) * DisplayWeight(workingC.MilkProduction)
                Else
                    OrgV = DisplayWeight(workingC.ME_AllowableGain)
                    CurV = DisplayWeight(workingC_w_New_Mix.ME_AllowableGain)
                    ROSM = (Output.SafeMinVal / 100) * DisplayWeight(workingC.ADG)
                    ROM = (Output.MinVal / 100) * DisplayWeight(workingC.ADG)
                    ROX = (Output.MaxVal / 100) * DisplayWeight(workingC.ADG)
                    ROSX = (Output.SafeMaxVal / 100) * DisplayWeight(workingC.ADG)
                End If
            Case "MP Prod"
                If workingC.AnimalType.Contains("Lactating") Then
                    OrgV = DisplayWeight(workingC.MP_AllowableMilk)
                    CurV = DisplayWeight(workingC_w_New_Mix.MP_AllowableMilk)
                    ROSM = (Output.SafeMinVal / 100) * DisplayWeight(workingC.MilkProduction)
                    ROM = (Output.MinVal / 100) * DisplayWeight(workingC.MilkProduction)
                    ROX = (Output.MaxVal / 100) * DisplayWeight(workingC.MilkProduction)
                    ROSX = (Output.SafeMaxVal / 100) * DisplayWeight(workingC.MilkProduction)
                Else
                    OrgV = DisplayWeight(workingC.MP_AllowableGain)
                    CurV = DisplayWeight(workingC_w_New_Mix.MP_AllowableGain)
                    ROSM = (Output.SafeMinVal / 100) * DisplayWeight(workingC.ADG)
                    ROM = (Output.MinVal / 100) * DisplayWeight(workingC.ADG)
                    ROX = (Output.MaxVal / 100) * DisplayWeight(workingC.ADG)
                    ROSX = (Output.SafeMaxVal / 100) * DisplayWeight(workingC.ADG)
                End If
            Case Else

        End Select

        InGreen = ValueInGreen(CurV, ROM, ROX)
        InGreen_lw = ValueInGreen(OrgV, ROM, ROX)
        ' Yellow is tested only when the value is outside the Min-Max band, and then against
        ' the safe limits. Green wins, then yellow, otherwise red. InYellow stays False
        ' whenever the value is green.
        If Not InGreen Then InYellow = ValueInYellow(CurV, ROSM, ROSX)
        If Not InGreen_lw Then InYellow_lw = ValueInYellow(OrgV, ROSM, ROSX)

        Dim NumericToTextCellType As CellType.TextCellType = New TextCellType()

        Dim MinMaxChanged As Boolean = False
        Dim RowHeaderColor As Color

        With fpOutputs.Sheets(0)

            .Rows(Row).Label = ROO
            .RowHeader.Rows(Row).ForeColor = Color.Black

            ' The row header takes the output's MinColor below Min and its MaxColor above Max.
            ' The test uses Min and Max, not the safe limits. Inside the band it reverts to
            ' the default grey.
            If CurV < ROM Then
                .RowHeader.Rows(Row).BackColor = SafeMinColor
                MinMaxChanged = True
                RowHeaderColor = SafeMinColor
            ElseIf ROX <> -999 AndAlso CurV > ROX Then
                .RowHeader.Rows(Row).BackColor = SafeMaxColor
                MinMaxChanged = True
                RowHeaderColor = SafeMaxColor
            Else
                .RowHeader.Rows(Row).BackColor = RO_RowHeader_Default_Color
                MinMaxChanged = False
                RowHeaderColor = RO_RowHeader_Default_Color
            End If

            If Output_Has_Contributions(ROOL) Then
                .Cells(Row, 0).CellType = infoBtn
                .Cells(Row, 0).Locked = True
            Else
                .Cells(Row, 0).CellType = blankBtn
                .Cells(Row, 0).Locked = True
            End If

            ' Cell types and locks are assigned only during a full set-up. A refresh outside
            ' it only rewrites values, so the earlier cell types stay in place.
            If SettingUp_RationOutputs Then
                ' -999 marks a limit that does not exist. Such cells become text cells showing
                ' "-" instead of a number.
                If ROSM <> -999 Then
                    .Cells(Row, 1).CellType = Decimal2Cell
                    .Cells(Row, 1).Locked = True
                Else
                    .Cells(Row, 1).CellType = NumericToTextCellType
                    .Cells(Row, 1).Locked = True
                End If
            End If
            If ROSM <> -999 Then
                .Cells(Row, 1).Value = ROSM
            Else
                .Cells(Row, 1).Text = "-"
            End If

            If HideROValuesBool = True Then .Cells(Row, 1).Locked = True

            If SettingUp_RationOutputs Then
                If ROM <> -999 Then
                    .Cells(Row, 2).CellType = Decimal2Cell
                    .Cells(Row, 2).Locked = True
                Else
                    .Cells(Row, 2).CellType = NumericToTextCellType
                    .Cells(Row, 2).Locked = True
                End If
            End If
            If ROM <> -999 Then
                .Cells(Row, 2).Value = ROM
            Else
                .Cells(Row, 2).Text = "-"
            End If

            If HideROValuesBool = True Then .Cells(Row, 2).Locked = True

            If SettingUp_RationOutputs Then
                .Cells(Row, 3).CellType = Decimal2Cell
                .Cells(Row, 3).Locked = True
            End If
            If OrgV <> -999 Then
                .Cells(Row, 3).CellType = Decimal2Cell
                .Cells(Row, 3).Value = OrgV

            Else
                .Cells(Row, 3).CellType = NumericToTextCellType
                .Cells(Row, 3).Text = "-"
            End If
            .Cells(Row, 3).BackColor = Color.WhiteSmoke
            ' With no Min limit (-999), the value is always shown green, whatever its size.
            If InGreen_lw Or ROM = -999 Then
                .Cells(Row, 3).ForeColor = Color.Green
            ElseIf InYellow_lw Then
                .Cells(Row, 3).ForeColor = Color.DarkGoldenrod
            Else
                .Cells(Row, 3).ForeColor = Color.Red
            End If


            If SettingUp_RationOutputs Then
                .Cells(Row, 4).CellType = Decimal2Cell
                .Cells(Row, 4).Locked = True
            End If
            If CurV <> -999 Then
                .Cells(Row, 4).CellType = Decimal2Cell
                .Cells(Row, 4).Value = CurV
            Else
                .Cells(Row, 4).CellType = NumericToTextCellType
                .Cells(Row, 4).Text = "-"
            End If
            If InGreen Or ROM = -999 Then
                .Cells(Row, 4).ForeColor = Color.Green
            ElseIf InYellow Then
                .Cells(Row, 4).ForeColor = Color.DarkGoldenrod
            Else
                .Cells(Row, 4).ForeColor = Color.Red
            End If

            If SettingUp_RationOutputs Then
                If ROX <> -999 Then
                    .Cells(Row, 5).CellType = Decimal2Cell
                    .Cells(Row, 5).Locked = True
                Else
                    .Cells(Row, 5).CellType = NumericToTextCellType
                    .Cells(Row, 5).Locked = True
                End If
            End If
            If ROX <> -999 Then
                .Cells(Row, 5).Value = ROX
            Else
                .Cells(Row, 5).Text = "-"
            End If

            If HideROValuesBool = True Then .Cells(Row, 5).Locked = True

            If SettingUp_RationOutputs Then
                If ROSX <> -999 Then
                    .Cells(Row, 6).CellType = Decimal2Cell
                    .Cells(Row, 6).Locked = True
                Else
                    .Cells(Row, 6).CellType = NumericToTextCellType
                    .Cells(Row, 6).Locked = True
                End If
            End If

            If ROSX <> -999 Then
                .Cells(Row, 6).Value = ROSX
            Else
                .Cells(Row, 6).Text = "-"
            End If

            If HideROValuesBool = True Then .Cells(Row, 6).Locked = True
            Dim ButtonCellM As New ButtonCellType
            ButtonCellM.TwoState = False
            ButtonCellM.UseVisualStyleBackColor = False
            Dim ButtonCellMX As New ButtonCellType
            ButtonCellMX.TwoState = False
            ButtonCellMX.UseVisualStyleBackColor = False

            If Output.MinColor <> 0 Then
                ButtonCellM.ButtonColor = Color.FromArgb(SMInt)
            Else
                ButtonCellM.ButtonColor = Color.FromArgb(-1)
            End If

            If Output.MaxColor <> 0 Then
                ButtonCellMX.ButtonColor = Color.FromArgb(SxInt)
            Else
                ButtonCellMX.ButtonColor = Color.FromArgb(-1)
            End If

            ' These six outputs are always hidden, regardless of Output.Visible. They take no
            ' stripe colour, so the alternation of visible rows is not disturbed.
            If ROOL = "Bovatec (mg/day)" OrElse ROOL = "Bovatec (ppm)" OrElse
           ROOL = "Chlortetracycline (mg/day)" OrElse ROOL = "Chlortetracycline (ppm)" OrElse
           ROOL = "Predicted Milk Fat (g)" OrElse ROOL = "Predicted Milk Fat (%)" Then

                .Rows(Row).Visible = False
            Else
                .Rows(Row).Visible = Output.Visible
                If Output.Visible Then 'Toggles the color of the rows so they alternate between even and odd values.
                    If Not LastVisibleRowEven Then
                        .Rows(Row).BackColor = My.Settings.EvenRowColor
                        LastVisibleRowEven = True
                    Else
                        .Rows(Row).BackColor = My.Settings.OddRowColor
                        LastVisibleRowEven = False
                    End If
                    'Restore row header color if it got changed.
                    If MinMaxChanged Then
                        .RowHeader.Rows(Row).BackColor = RowHeaderColor
                    End If
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Sizes the grid from the longest visible label, then pads it with blank rows.
    ''' </summary>
    Public Sub Size_Ration_Outputs()

        Dim LargestROVL As String = ""
        With fpOutputs.Sheets(0)
            'First we determine which row label is currently displayed and is the longest so we can base the width of the column on that one
            For Row = 0 To .Rows.Count - 1
                If .Rows(Row).Visible = True AndAlso .Rows(Row).Label.Length > LargestROVL.Length Then
                    LargestROVL = .Rows(Row).Label
                End If
            Next

            ' Column 0 holds the info/blank button cells. It is only sized when shown.
            If .Columns(0).Visible Then
                .Columns(0).Width = 20
            End If

            'Depending on the length of the longest label we do different calculations to determine the best width to pick
            If LargestROVL.Length < 25 Then
                ' The width is the font size times the label length, plus 1%. For example,
                ' size 9 and 20 characters give 1.01 * 9 * 20 = 181.8. Labels of 25 or more
                ' characters are capped at 1.01 * 9 * 25 = 227.25.
                .RowHeader.Columns(0).Width = CSng((1.01 * (fpOutputs.Font.Size * LargestROVL.Length)))
            Else
                .RowHeader.Columns(0).Width = CSng((1.01 * (fpOutputs.Font.Size * 25)))
            End If

            .Columns(1).Width = CSng((1 * .GetPreferredColumnWidth(1, False, False, False))) 'Needs to Multiply by 1 because we need a double so it doesn't give this error
            .Columns(2).Width = CSng((1 * .GetPreferredColumnWidth(2, False, False, False)))
            .Columns(3).Width = CSng((1 * .GetPreferredColumnWidth(3, False, False, False)))
            .Columns(4).Width = CSng((1 * .GetPreferredColumnWidth(4, False, False, False)))
            .Columns(5).Width = CSng((1 * .GetPreferredColumnWidth(5, False, False, False)))
            .Columns(6).Width = CSng((1 * .GetPreferredColumnWidth(6, False, False, False)))

            ' Rows added afterwards by SetUp_Ration_Outputs_Excess_Rows fall outside this
            ' alignment range.
            If .Columns.Count > 0 Then
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = CellHorizontalAlignment.Center
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = CellVerticalAlignment.Center
            End If
        End With
        SetUp_Ration_Outputs_Excess_Rows()
        'Set up excess rows after done sizing first ones based on the default outputs
    End Sub
    ''' <summary>
    ''' Pads the grid with locked blank rows to fill the visible area, so the striping continues
    ''' below the outputs. The vertical scroll bar is hidden when padding is added, and shown as
    ''' needed when the outputs alone fill the view.
    ''' </summary>
    Public Sub SetUp_Ration_Outputs_Excess_Rows()
        'Setup Blank Rows for when the horizontal scroll bar gets activated
        'Instead of using the function that uses measures, we used one specifically for when we need to add rows with color in it for this category
        Dim NuT_Rows As Integer = AppearanceFunctions.NumRowsToFit(fpOutputs) 'Recalculates the number of rows to fit because we may have already listed outputs taking rows into account
                                                                              'First determine if the Ration Outputs sheet has any rows. If it does we will do some calculations to set up blank rows
        If fpOutputs.ActiveSheet.Rows.Count > 0 Then
            Dim LastRow As Integer = 0
            'Loop through the rows on the sheet to determine where the ration outputs ends (if it hasn't been set up yet then the ration output END tag will not be found and we must use
            'the length of the ration output to determine where the end is)
            'Also determine the size of the sheet if the last tag was not found by counting the ones that are visible and adding it to the ration outputs length.
            Dim RowsSize As Integer = fpOutputs.ActiveSheet.Rows.Count
            For Row As Integer = 0 To fpOutputs.ActiveSheet.Rows.Count - 1
                ' Counting stops at the "Last Row" row, which counts itself even if hidden.
                ' Before it, only visible rows count. For example, rows 0-8 with two hidden
                ' give 7, and the tagged row 9 makes LastRow 8.
                If Trim(CStr(fpOutputs.ActiveSheet.Rows(Row).Tag)) = "Last Row" Then
                    LastRow = LastRow + 1
                    RowsSize = Row + 1
                    Exit For
                Else
                    If fpOutputs.ActiveSheet.Rows(Row).Visible Then
                        LastRow = LastRow + 1
                    End If
                End If
            Next
            ' NuT_Rows - LastRow blank rows are added, starting just after the "Last Row" row. For
            ' example, NuT_Rows 20 and LastRow 8 give 12 blank rows. When padding fills the
            ' view, the scroll bar is switched off.
            If LastRow < NuT_Rows Then
                fpOutputs.ActiveSheet.Rows.Count = RowsSize + (NuT_Rows - LastRow)
                For Row = RowsSize To RowsSize + ((NuT_Rows - LastRow) - 1)
                    SetUp_Blank_Ration_Outputs_Row(Row)
                Next
                fpOutputs.VerticalScrollBarPolicy = ScrollBarPolicy.Never
            Else
                fpOutputs.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            ' With an empty sheet, the whole visible area is made of blank rows.
            fpOutputs.ActiveSheet.Rows.Count = NuT_Rows
            For Row = 0 To NuT_Rows - 1
                SetUp_Blank_Ration_Outputs_Row(Row)
            Next
            fpOutputs.VerticalScrollBarPolicy = ScrollBarPolicy.Never
        End If
    End Sub

    ''' <summary>
    ''' Every column of the row becomes a locked text cell holding a single space.
    ''' </summary>
    Public Sub SetUp_Blank_Ration_Outputs_Row(Row As Integer)
        Dim NumericToTextCellType As CellType.TextCellType = New TextCellType()
        With fpOutputs.ActiveSheet
            If .Rows.Count - 1 < Row Then .Rows.Count = Row - 1
            For Column As Integer = 0 To .Columns.Count - 1
                .Cells(Row, Column).CellType = NumericToTextCellType
                .Cells(Row, Column).Text = " " 'Added an empty space because otherwise it would not "paint" the background into the cell
                .Cells(Row, Column).Locked = True
            Next
        End With
    End Sub

    ''' <summary>
    ''' Like SetUp_Ration_Outputs_Excess_Rows, except that every row up to "Last Row" counts,
    ''' visible or not, and padding starts at LastRow.
    ''' </summary>
    Public Sub SetUp_Output_Excess_Rows()
        'Setup Blank Rows for when the horizontal scroll bar gets activated
        'No measurements are sent here since we are not counting an unknown amount of extra rows 
        'So we are not calculating the lengths of the rows.
        Dim NuT_Rows As Integer = AppearanceFunctions.NumRowsToFit(fpOutputs) 'Recalculates the number of rows to fit because we may have already listed outputs taking rows into account
                                                                              'First determine if the Ration Outputs sheet has any rows. If it does we will do some calculations to set up blank rows
        If fpOutputs.ActiveSheet.Rows.Count > 0 Then
            Dim LastRow As Integer = 0
            'Loop through the rows on the sheet to determine where the ration outputs ends (if it hasn't been set up yet then the ration output END tag will not be found and we must use
            'the length of the ration output to determine where the end is)
            'Also determine the size of the sheet if the last tag was not found by counting the ones that are visible and adding it to the ration outputs length.
            For Row As Integer = 0 To fpOutputs.ActiveSheet.Rows.Count - 1
                If Trim(CStr(fpOutputs.ActiveSheet.Rows(Row).Tag)) = "Last Row" Then
                    LastRow = LastRow + 1
                    Exit For
                Else
                    LastRow = LastRow + 1
                End If
            Next
            If LastRow < NuT_Rows Then
                fpOutputs.ActiveSheet.Rows.Count = NuT_Rows
                ' For example, LastRow 8 and NuT_Rows 20 blank rows 8 to 19, which is 12 rows.
                For Row = LastRow To NuT_Rows - 1
                    SetUp_Blank_Output_Row(Row)
                Next
                fpOutputs.VerticalScrollBarPolicy = ScrollBarPolicy.Never
            Else
                fpOutputs.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            fpOutputs.ActiveSheet.Rows.Count = NuT_Rows
            For Row = 0 To NuT_Rows - 1
                SetUp_Blank_Output_Row(Row)
            Next
            fpOutputs.VerticalScrollBarPolicy = ScrollBarPolicy.Never
        End If
    End Sub

    Public Sub SetUp_Blank_Output_Row(Row As Integer)
        Dim NumericToTextCellType As CellType.TextCellType = New TextCellType()
        With fpOutputs.ActiveSheet
            If .Rows.Count - 1 < Row Then .Rows.Count = Row - 1
            For Column As Integer = 0 To .Columns.Count - 1
                .Cells(Row, Column).CellType = NumericToTextCellType
                .Cells(Row, Column).Text = " " 'Added an empty space because otherwise it would not "paint" the background into the cell
                .Cells(Row, Column).Locked = True
            Next
        End With
    End Sub

    Public Sub Size_Preview_Grids()
        With fpRecipe.Sheets(0)

            For ColumnIndex As Integer = 0 To 2
                ' The first three preview columns get 120% of their preferred width and are
                ' locked, so they cannot be edited.
                .Columns(ColumnIndex).Width = CSng((1.2 * .Columns(ColumnIndex).GetPreferredWidth))
                .Columns(ColumnIndex).Locked = True
                .Columns(ColumnIndex).Visible = True
            Next

        End With

        ExtendColumn(fpRecipe, 0, 0)
        ExtendColumn(fpOutputs, 999, 0)
    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click

        ' Any tag other than "FALSE", including none, counts as the import view being open,
        ' and the click switches back to outputs.
        If btnImport.Tag = "FALSE" Then
            btnImport.Tag = "TRUE"
            btnImport.Text = RM.GetString("OUTPUTS")
            ' One column is collapsed to zero while the other takes 100, so only one panel
            ' shows at a time.
            tlpMixOutputs.ColumnStyles(0).Width = 0
            tlpMixOutputs.ColumnStyles(2).Width = 100
            Size_Mix_Tab(False)
        Else
            btnImport.Tag = "FALSE"
            btnImport.Text = RM.GetString("IMPORT")
            tlpMixOutputs.ColumnStyles(0).Width = 100
            tlpMixOutputs.ColumnStyles(2).Width = 0
            Size_Mix_Tab(False)
        End If


    End Sub



    Private Sub btnOutputs2_Click(sender As Object, e As EventArgs) Handles btnOutputs2.Click

        If btnOutputs2.Tag = "FALSE" Then
            btnOutputs2.Tag = "TRUE"
            btnOutputs2.Text = RM.GetString("HIDE")
            ' The 60/40 split shows the optimizer and the outputs side by side. The outputs
            ' grid is sized before the optimizer.
            tlpOptimizerTab.ColumnStyles(0).Width = 60
            tlpOptimizerTab.ColumnStyles(2).Width = 40
            Size_Mix_Outputs(fpMixOutputs2)
            Size_Mix_Optimizer()

        Else
            btnOutputs2.Tag = "FALSE"
            btnOutputs2.Text = RM.GetString("OUTPUTS")
            tlpOptimizerTab.ColumnStyles(0).Width = 100
            tlpOptimizerTab.ColumnStyles(2).Width = 0
            Size_Mix_Optimizer()

        End If


    End Sub

    'In past versions this was used to update all the forms associated with the mix. Now it basically just updates the mixes tab contents.
    Public Sub Update_Current_Mix(Optional ResizeGrid As Boolean = False)

        ' When no mix is selected, nothing is refreshed.
        If selMix <> "" Then

            ' Reloading from the farm replaces Mix, so any unsaved alterations held in it are
            ' discarded.
            Mix = New clsComposite(FarmDB_Get_Composite(Farm(selMix), Nothing))

            ' Only the selected tab's content is rebuilt. The other tabs are refreshed when
            ' their Tag is selected and this runs again.
            Select Case tabMix.SelectedTab.Tag
                Case "Mix"
                    Update_Mix_Feeds_Grid()
                    SetUp_Mix_Outputs()
                    Size_Mix_Tab(ResizeGrid)
                Case "Mix Analysis Report"
                    SetUp_Mix_Analysis_Report()
                Case "Mix Formulation Report"
                    SetUp_Mix_Formulation_Report()
                Case "Preview"
                    SetUp_Preview_Grids()
            End Select
            ' DoEvents lets pending paint messages run so the rebuilt tab shows straight away.
            Application.DoEvents()


        End If
    End Sub

    'Tries to unlock a feed. Returns true if it is either unlocked already or if it is successfully unlocked.
    Public Function Unlock_Mix() As Boolean

        If IsNothing(Mix) Then Return False

        Dim feedName As String = GetFeedName(selMix)
        Dim feedSource As String = GetSource(selMix)

        ' The rename path is taken when the name has changed or the mix belongs to another
        ' source. orgMix must already be set.
        If orgMix.Name <> Mix.Name Or orgMix.Source <> My.Settings.UserID Then
            'If this feed is not already unlocked, try to unlock it.
            If orgMix.Source <> My.Settings.UserID AndAlso My.Settings.ConfirmFeedUnlocking Then
                If vbCancel = MsgBox(RM.GetString("This mix is currently locked and must be unlocked before editing/renaming.") & "  " _
                           & RM.GetString("Do you wish to unlock it?  Note that this action is NOT reversible."), MsgBoxStyle.OkCancel + MsgBoxStyle.Question,
                           RM.GetString("Confirm Mix Unlocking")) Then
                    Return False
                End If
            End If

            ' The unlock is refused when a feed with this name, the user's source, SourceID
            ' and Mill_ID is already on the farm, so no two feeds end up with the same ID.
            If Farm.FeedIDs.Contains(GetFeedID(Mix.Name, My.Settings.UserID, Mix.SourceID, Mix.Mill_ID)) Then
                MsgBox(RM.GetString("An unlocked version of this mix already exists on this farm."), MsgBoxStyle.Information,
                       RM.GetString("Cannot Edit Mix"))
                Return False
            Else

                Try
                    ' The source is changed before the rename, so the new feed ID is built
                    ' with the user's source.
                    Mix.Source = My.Settings.UserID
                    Action__Rename_Feed("Farm", orgMix.Name, orgMix.Source, Mix.SourceID, Mix.Mill_ID, Mix.Name, Mix.Source, Mix.SourceID, Mix.Mill_ID,
                                        Action_Caller.Composites_Screen, True, True)
                    'The rename function now works for mixes and fixes e.g. the contents of a mix when renamed.

                    'Set up changed variables to reflect the mix is now unlocked and successfully renamed
                    Dim newFeedID As String = GetFeedID(Mix.Name, Mix.Source, Mix.SourceID, Mix.Mill_ID)
                    Dim orgFeedID As String = orgMix.ID

                    ' orgMix is reloaded under the new ID, so on the next call the check below
                    ' sees the name and source as matching and returns True without prompting
                    ' again.
                    orgMix = New clsComposite(FarmDB_Get_Composite(Farm(newFeedID), Nothing))
                    selMix = newFeedID

                    'Keep track of item pos
                    Dim ItemPos As Integer = -1
                    For i As Integer = 0 To Mix_ID_List.Count - 1
                        If Mix_ID_List(i) = orgFeedID Then
                            ItemPos = i
                            Exit For
                        End If
                    Next

                    'Insert new ID in the pos of the prev. one and then remove the original.
                    If ItemPos >= 0 Then
                        ' Inserting after the old entry and then removing the old one leaves
                        ' the new ID at the same index, so the list stays aligned with
                        ' cboMixFeeds. For example, with ItemPos 2, [a,b,X,c] becomes
                        ' [a,b,X,N,c] and then [a,b,N,c].
                        Mix_ID_List.Insert(ItemPos + 1, newFeedID)
                        Mix_ID_List.RemoveAt(ItemPos)
                    End If

                    ' The combobox's selected index is used here, not the list position found
                    ' above. SettingUp suppresses change events while the item text is
                    ' replaced.
                    ItemPos = cboMixFeeds.SelectedIndex
                    SettingUp = True
                    cboMixFeeds.Items.Item(ItemPos) = GetSimplestFeedID(newFeedID)
                    SettingUp = False

                    Return True

                Catch ex As Exception
                    MsgBox(RM.GetString("The Unlocking operation for this feed failed.") & vbCrLf _
                           & RM.GetString("Reason") & "  " & ex.Message, MsgBoxStyle.Information, RM.GetString("Feed Unlock Failed"))

                    SetUp("", False)

                    Return False

                End Try

            End If

        Else
            Return True
        End If

    End Function

End Class
