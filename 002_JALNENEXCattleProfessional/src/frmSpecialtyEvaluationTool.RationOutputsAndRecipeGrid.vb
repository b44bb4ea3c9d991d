' Fills the ration outputs grid of the specialty evaluation form and handles mouse clicks and cell
' edits on the ration recipe grid. Each output row compares one ration output, computed for the
' working ration, its alternative and the two snapshot copies, against its configured bounds, then
' colors the four value cells and the row header to match. Once the rows are filled, sizing code
' fits the label and value columns and pads the grid with locked blank rows so it fills its
' visible height. On the recipe grid, left clicks on the first column open a mix definition
' dialog, column header clicks copy between the working and snapshot rations, and invalid edits
' are checked and rolled back. The row, column and feed ID of the last click or edit are kept in
' form fields so the mix dialog's change event can apply its result to the right recipe line.
Option Explicit On

Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmSpecialtyEvaluationTool
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Controls"
#End Region

#Region "Ration Outputs"

    ''' <summary>
    ''' Fills one row of fpOutputs from C.RecipeOutputs(Row). Values are read from the four cattle
    ''' objects C, altC, snapShotC and altSnapshotC. Bounds come from the row's RationOutput and are
    ''' converted into display units for each output kind before the comparison. Rows must be
    ''' processed in display order, because the alternating row shading relies on the form field
    ''' LastVisibleRowEven, which this method flips on every visible row.
    ''' </summary>
    Public Sub SetUp_Ration_Output_Row(ByVal Row As Integer)
        ' The yellow flags are only assigned when the matching value falls outside the green band;
        ' otherwise they keep their default of False.
        Dim WarningYellow, altWarningYellow, snapshotWarningYellow, altsnapshotWarningYellow As Boolean
        Dim RO As RationOutput = C.RecipeOutputs(Row)
        Dim [Set] As String = RO.Output
        Dim Label As String = Get_Ration_Output_Label(C, [Set])
        Dim SafeMin As Single = RO.SafeMinVal
        Dim Min As Single = RO.MinVal
        Dim Max As Single = RO.MaxVal
        Dim SafeMax As Single = RO.SafeMaxVal
        ' All four amounts use the same output key, so the four columns show one quantity for four
        ' rations. A value of -999 is treated further down as having no value and is shown as a
        ' dash.
        Dim Amount As Single = Get_Ration_Output_Value([Set], C)
        Dim altAmount As Single = Get_Ration_Output_Value([Set], altC)
        Dim snapshotAmount As Single = Get_Ration_Output_Value([Set], snapShotC)
        Dim altsnapshotAmount As Single = Get_Ration_Output_Value([Set], altSnapshotC)
        Dim InOpt As Boolean = RO.InOpt
        Dim MinColor As Color = Color.FromArgb(RO.MinColor)
        Dim MaxColor As Color = Color.FromArgb(RO.MaxColor)

        Dim Warning As Boolean
        Dim altWarning As Boolean
        Dim snapshotWarning As Boolean
        Dim altsnapshotWarning As Boolean
        Dim ColorChange As Boolean
        ColorChange = False
        Dim RowHeader_Color As Color

        With C
            Select Case [Set]
                ' Dry matter intake bounds go through DisplayWeight here, but Amount is used as
                ' Get_Ration_Output_Value returned it.
                Case "DMI", "DMI_NRC"
                    SafeMin = DisplayWeight(RO.SafeMinVal)
                    Min = DisplayWeight(RO.MinVal)
                    Max = DisplayWeight(RO.MaxVal)
                    SafeMax = DisplayWeight(RO.SafeMaxVal)
                ' For production outputs the bounds are percentages of the animal's target, so
                ' they are turned into amounts. Lactating animals use allowable milk against
                ' MilkProduction; every other animal type uses allowable gain against ADG.
                Case "ME Prod"
                    If .AnimalType.Contains("Lactating") Then
                        Amount = DisplayWeight(.ME_AllowableMilk)
                        altAmount = DisplayWeight(altC.ME_AllowableMilk)
                        snapshotAmount = DisplayWeight(Me.snapShotC.ME_AllowableMilk)
                        altsnapshotAmount = DisplayWeight(altSnapshotC.ME_AllowableMilk)
                        SafeMin = RO.SafeMinVal / 100 * DisplayWeight(.MilkProduction)        'Convert % MP to lb (EX: if MinVal is 62% at 70 lbs milk production produces 0.62 * 70 = 43.4 lbs MP at that MinVal line)
                        Min = RO.MinVal / 100 * DisplayWeight(.MilkProduction)
                        Max = RO.MaxVal / 100 * DisplayWeight(.MilkProduction)
                        SafeMax = RO.SafeMaxVal / 100 * DisplayWeight(.MilkProduction)
                    Else
                        Amount = DisplayWeight(.ME_AllowableGain)
                        altAmount = DisplayWeight(altC.ME_AllowableGain)
                        snapshotAmount = DisplayWeight(snapShotC.ME_AllowableGain)
                        altsnapshotAmount = DisplayWeight(altSnapshotC.ME_AllowableGain)
                        ' This is the same percentage conversion, applied to gain. For example, a
                        ' MinVal of 80 with a displayed ADG of 2.5 gives 80 / 100 * 2.5 = 2.0 as
                        ' the lower green bound.
                        SafeMin = RO.SafeMinVal / 100 * DisplayWeight(.ADG)        'Convert % MP to lb
                        Min = RO.MinVal / 100 * DisplayWeight(.ADG)
                        Max = RO.MaxVal / 100 * DisplayWeight(.ADG)
                        SafeMax = RO.SafeMaxVal / 100 * DisplayWeight(.ADG)
                    End If
                ' Mirrors the ME Prod branch but reads the MP_Allowable values of each ration.
                Case "MP Prod"
                    If .AnimalType.Contains("Lactating") Then
                        Amount = DisplayWeight(.MP_AllowableMilk)
                        altAmount = DisplayWeight(altC.MP_AllowableMilk)
                        snapshotAmount = DisplayWeight(snapShotC.MP_AllowableMilk)
                        altsnapshotAmount = DisplayWeight(altSnapshotC.MP_AllowableMilk)
                        SafeMin = RO.SafeMinVal / 100 * DisplayWeight(.MilkProduction)        'Convert % MP to lb (EX: if MinVal is 62% at 70 lbs milk production produces 0.62 * 70 = 43.4 lbs MP at that MinVal line)
                        Min = RO.MinVal / 100 * DisplayWeight(.MilkProduction)
                        Max = RO.MaxVal / 100 * DisplayWeight(.MilkProduction)
                        SafeMax = RO.SafeMaxVal / 100 * DisplayWeight(.MilkProduction)
                    Else
                        Amount = DisplayWeight(.MP_AllowableGain)
                        altAmount = DisplayWeight(altC.MP_AllowableGain)
                        snapshotAmount = DisplayWeight(snapShotC.MP_AllowableGain)
                        altsnapshotAmount = DisplayWeight(altSnapshotC.MP_AllowableGain)
                        SafeMin = RO.SafeMinVal / 100 * DisplayWeight(.ADG)        'Convert % MP to lb
                        Min = RO.MinVal / 100 * DisplayWeight(.ADG)
                        Max = RO.MaxVal / 100 * DisplayWeight(.ADG)
                        SafeMax = RO.SafeMaxVal / 100 * DisplayWeight(.ADG)
                    End If
                ' Concentration bounds are per unit of weight, so DisplayPerWeight is used instead
                ' of DisplayWeight. Output keys not listed in this Select keep their bounds
                ' unchanged.
                Case "ME Conc.", "NEl Conc.", "NEg Conc.", "NEm Conc.", "NEl_3X Conc"
                    SafeMin = DisplayPerWeight(RO.SafeMinVal)
                    Min = DisplayPerWeight(RO.MinVal)
                    Max = DisplayPerWeight(RO.MaxVal)
                    SafeMax = DisplayPerWeight(RO.SafeMaxVal)
            End Select
            ' A True result marks a value within Min..Max, which is later shown in green.
            Warning = ValueInGreen(Amount, Min, Max)
            altWarning = ValueInGreen(altAmount, Min, Max)
            snapshotWarning = ValueInGreen(snapshotAmount, Min, Max)
            altsnapshotWarning = ValueInGreen(altsnapshotAmount, Min, Max)

            ' The SafeMin..SafeMax band is only checked for values outside the green band, so each
            ' value ends up green, dark goldenrod or red, in that priority.
            If Warning = False Then WarningYellow = ValueInYellow(Amount, SafeMin, SafeMax)
            If altWarning = False Then altWarningYellow = ValueInYellow(altAmount, SafeMin, SafeMax)
            If snapshotWarning = False Then snapshotWarningYellow = ValueInYellow(snapshotAmount, SafeMin, SafeMax)
            If altsnapshotWarning = False Then altsnapshotWarningYellow = ValueInYellow(altsnapshotAmount, SafeMin, SafeMax)
        End With

        ' Column layout: 0 is the snapshot, 1 the alternative snapshot, 2 the working ration and 3
        ' the alternative working ration.
        With Me.fpOutputs.Sheets(0)
            .Rows(Row).Label = Label                        'Fill in output label
            .RowHeader.Rows(Row).ForeColor = Color.Black
            'Check for in opt (line is bolded)
            If InOpt Then
                .RowHeader.Rows(Row).Font = boldfont
            Else
                .RowHeader.Rows(Row).Font = My.Settings.ProgramFont
            End If

            ' The header color reflects only the working ration's Amount; the snapshot and
            ' alternative values only affect their own cell text colors. Values below Min use
            ' MinColor, and values above Max use MaxColor.
            If Amount < Min Then
                .RowHeader.Rows(Row).BackColor = MinColor
                ColorChange = True
                RowHeader_Color = MinColor
            ElseIf Amount > Max Then
                .RowHeader.Rows(Row).BackColor = MaxColor
                ColorChange = True
                RowHeader_Color = MaxColor
            Else
                .RowHeader.Rows(Row).BackColor = RO_RowHeader_Default_Color
                ColorChange = False
                RowHeader_Color = RO_RowHeader_Default_Color
            End If
            'Now display values
            .Cells(Row, 0).CellType = Decimal2Cell          'Fill amount
            ' Cells are locked so output values cannot be typed over.
            .Cells(Row, 0).Locked = True
            ' The value -999 marks a missing value. The cell is switched to a text cell so a dash
            ' can be shown instead of a number.
            If snapshotAmount <> -999 Then
                .Cells(Row, 0).CellType = Decimal2Cell
                .Cells(Row, 0).Value = snapshotAmount
            Else
                .Cells(Row, 0).CellType = txtCell
                .Cells(Row, 0).Text = "-"
            End If
            .Cells(Row, 0).BackColor = Color.WhiteSmoke
            ' A Min of -999 means no lower bound is configured, so the value is shown green
            ' whatever the band checks returned.
            If snapshotWarning = True Or Min = -999 Then
                .Cells(Row, 0).ForeColor = Color.Green
            Else
                If snapshotWarningYellow = True Then
                    .Cells(Row, 0).ForeColor = Color.DarkGoldenrod
                Else
                    .Cells(Row, 0).ForeColor = Color.Red
                End If
            End If

            .Cells(Row, 1).CellType = Decimal2Cell          'Fill amount
            .Cells(Row, 1).Locked = True
            If altsnapshotAmount <> -999 Then
                .Cells(Row, 1).CellType = Decimal2Cell
                .Cells(Row, 1).Value = altsnapshotAmount
            Else
                .Cells(Row, 1).CellType = txtCell
                .Cells(Row, 1).Text = "-"
            End If
            .Cells(Row, 1).BackColor = Color.WhiteSmoke
            If altsnapshotWarning = True Or Min = -999 Then
                .Cells(Row, 1).ForeColor = Color.Green
            Else
                If altsnapshotWarningYellow = True Then
                    .Cells(Row, 1).ForeColor = Color.DarkGoldenrod
                Else
                    .Cells(Row, 1).ForeColor = Color.Red
                End If
            End If

            .Cells(Row, 2).CellType = Decimal2Cell          'Fill amount
            .Cells(Row, 2).Locked = True
            If Amount <> -999 Then
                .Cells(Row, 2).CellType = Decimal2Cell
                .Cells(Row, 2).Value = Amount
            Else
                .Cells(Row, 2).CellType = txtCell
                .Cells(Row, 2).Text = "-"
            End If
            .Cells(Row, 2).BackColor = Color.WhiteSmoke
            If Warning = True Or Min = -999 Then
                .Cells(Row, 2).ForeColor = Color.Green
            Else
                If WarningYellow Then
                    .Cells(Row, 2).ForeColor = Color.DarkGoldenrod
                Else
                    .Cells(Row, 2).ForeColor = Color.Red
                End If
            End If

            .Cells(Row, 3).CellType = Decimal2Cell          'Fill amount
            .Cells(Row, 3).Locked = True
            If altAmount <> -999 Then
                .Cells(Row, 3).CellType = Decimal2Cell
                .Cells(Row, 3).Value = altAmount
            Else
                .Cells(Row, 3).CellType = txtCell
                .Cells(Row, 3).Text = "-"
            End If
            .Cells(Row, 3).BackColor = Color.WhiteSmoke
            If altWarning = True Or Min = -999 Then
                .Cells(Row, 3).ForeColor = Color.Green
            Else
                If altWarningYellow Then
                    .Cells(Row, 3).ForeColor = Color.DarkGoldenrod
                Else
                    .Cells(Row, 3).ForeColor = Color.Red
                End If
            End If

            'Milk fat check
            If [Set] = "Predicted Milk Fat (g)" Or [Set] = "Predicted Milk Fat (%)" Then
                ' Both predicted milk fat outputs are always hidden, whatever RO.Visible says, and
                ' they take no part in the alternating shading.
                .Rows(Row).Visible = False
            Else
                .Rows(Row).Visible = RO.Visible

                ' Only visible rows flip LastVisibleRowEven, so hidden rows do not break the
                ' pattern. Starting from False, visible rows 0 and 1 get the even and odd colors,
                ' a hidden row 2 is skipped, and row 3 gets the even color again.
                If RO.Visible Then
                    If LastVisibleRowEven = False Then
                        .Rows(Row).BackColor = My.Settings.EvenRowColor
                        LastVisibleRowEven = True
                    Else
                        .Rows(Row).BackColor = My.Settings.OddRowColor
                        LastVisibleRowEven = False
                    End If
                    If ColorChange = True Then      'This needs to be set at the end because when I change color earlier it over takes even/odd row color
                        .RowHeader.Rows(Row).BackColor = RowHeader_Color
                    End If
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Sizes the row header to the longest visible label and the four value columns to their
    ''' content, stores the total width in RationOutputsWidth, then pads the grid with blank rows.
    ''' It must run after the rows are filled and their visibility is set, because hidden rows are
    ''' skipped.
    ''' </summary>
    Public Sub Size_Ration_Outputs()
        'Check width of row labels and size them to that width
        Dim StrText As String = ""
        Dim SV As FarPoint.Win.Spread.SheetView = Me.fpOutputs.Sheets(0)
        For i = 0 To SV.Rows.Count - 1
            If SV.Rows(i).Visible Then
                If SV.Rows(i).Label.Length > StrText.Length Then StrText = SV.Rows(i).Label
            End If
        Next
        ' The width is estimated as font size times character count plus 1%, capped at 25
        ' characters. With a font size of 8, a 10-character label gives 1.01 * 8 * 10 = 80.8, and
        ' a 40-character label gives 1.01 * 8 * 25 = 202.
        If StrText.Length < 25 Then
            SV.RowHeader.Columns(0).Width = 1.01 * (Me.fpOutputs.Font.Size * StrText.Length)
        Else
            SV.RowHeader.Columns(0).Width = 1.01 * (Me.fpOutputs.Font.Size * 25)
        End If

        'Resize columns
        SV.Columns(0).Width = 1.0 * SV.GetPreferredColumnWidth(0, False, False, False)
        SV.Columns(1).Width = 1.0 * SV.GetPreferredColumnWidth(1, False, False, False)
        SV.Columns(2).Width = 1.0 * SV.GetPreferredColumnWidth(2, False, False, False)
        SV.Columns(3).Width = 1.0 * SV.GetPreferredColumnWidth(3, False, False, False)

        ' RationOutputsWidth is kept in a form field as the sum of the row header width and all
        ' four value column widths.
        RationOutputsWidth = SV.RowHeader.Columns(0).Width

        RationOutputsWidth += SV.Columns(0).Width
        RationOutputsWidth += SV.Columns(1).Width
        RationOutputsWidth += SV.Columns(2).Width
        RationOutputsWidth += SV.Columns(3).Width

        SV = Nothing

        ' Padding runs last so the number of extra rows is based on the final set of visible rows.
        SetUp_Ration_Outputs_Excess_Rows()
    End Sub

    ''' <summary>
    ''' Adds locked blank rows below the outputs until the counted rows reach NumRowsToFit for
    ''' fpOutputs. The vertical scroll bar is set to Always when padding is added, and to AsNeeded
    ''' when the rows already fill the grid.
    ''' </summary>
    Public Sub SetUp_Ration_Outputs_Excess_Rows()
        Dim NumRowsToAdd As Integer
        NumRowsToAdd = NumRowsToFit(Me.fpOutputs)

        Dim fp As FarPoint.Win.Spread.FpSpread = Me.fpOutputs

        If fp.ActiveSheet.Rows.Count > 0 Then
            Dim NumVisible As Integer = 0
            ' Counts visible rows up to the row tagged "Last Row". That row counts once, whether
            ' it is visible or not, and ends the scan, so rows after it, such as earlier padding,
            ' are not counted.
            For i = 0 To fp.ActiveSheet.Rows.Count - 1
                If Trim(fp.ActiveSheet.Rows(i).Tag) <> "Last Row" Then
                    If fp.ActiveSheet.Rows(i).Visible = True Then NumVisible += 1                  'skips last row
                Else
                    NumVisible += 1 'used to be +2 Prob from adding a line when I added the option to remove lines from the bottom, thus kicking the last line down a spot
                    Exit For
                End If
            Next
            ' Padding rows are placed after the User_Default_ROs rows, and the row count is reset
            ' to that count plus the shortfall, which also drops padding left by an earlier call.
            ' For example, 20 rows that fit, 12 counted rows and 15 default outputs give 23 rows,
            ' with blanks at indexes 15 to 22.
            If NumVisible < NumRowsToAdd Then
                Dim n As Integer = User_Default_ROs.Count
                fp.ActiveSheet.Rows.Count = User_Default_ROs.Count + (NumRowsToAdd - NumVisible)
                For i = n To n + (NumRowsToAdd - NumVisible) - 1
                    SetUp_Blank_Ration_Outputs_Row(i)
                Next
                fp.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
            Else
                'No more rows needed
                fp.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            End If
        Else
            ' An empty grid gets only blank rows, enough to fill the visible area.
            fp.ActiveSheet.Rows.Count = NumRowsToAdd
            For i = 0 To NumRowsToAdd - 1
                SetUp_Blank_Ration_Outputs_Row(i)
            Next
            Me.fpOutputs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        End If
    End Sub

    ''' <summary>
    ''' Makes one row of plain, locked text cells that each hold a single space, first growing the
    ''' row count if Row lies beyond the end. All cells of the row share one TextCellType instance.
    ''' </summary>
    Public Sub SetUp_Blank_Ration_Outputs_Row(ByVal Row As Integer)
        Dim txt As New FarPoint.Win.Spread.CellType.TextCellType
        With Me.fpOutputs.ActiveSheet
            If .Rows.Count - 1 < Row Then .Rows.Count = Row + 1
            For i = 0 To .Columns.Count - 1
                .Cells(Row, i).CellType = txt
                .Cells(Row, i).Text = " "
                .Cells(Row, i).Locked = True
            Next
        End With
    End Sub

#End Region

#Region "Other Variables"
#End Region

#Region "Ration Recipe Spread"
    ''' <summary>
    ''' Holds the value of the recipe cell when editing began. Nothing means fpRecipe_EditModeOff
    ''' ignores the edit; this is the case for column 0 and after a rejected change.
    ''' </summary>
    Dim RecipeHoldVal As Object
    ''' <summary>
    ''' selRow, selCol and selFeedID record the last clicked or edited recipe cell;
    ''' CompDef_CompDefChanged reads selRow to find the current amount.
    ''' </summary>
    Dim selRow As Integer
    Dim selCol As Integer
    Dim selFeedID As String

    ''' <summary>
    ''' A left click on column 0 of a mix line opens the mix definition, and left clicks elsewhere
    ''' close any open definition dialog. Header clicks on columns 1 and 3 copy the snapshot into
    ''' the working ration; columns 2 and 4 copy the other way. Right clicks, as recorded by
    ''' fpRecipe_MouseDown, do nothing here.
    ''' </summary>
    Private Sub fpRecipe_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpRecipe.CellClick
        ' Clicks are ignored during introduction or while SettingUp is set, which keeps the grid
        ' rebuild below from re-entering this handler.
        If Introducing Or SettingUp Then Exit Sub
        Dim IsComp As Boolean = False
        selRow = e.Row
        selCol = e.Column
        ' The feed ID is taken from column 6 of the clicked row. The totals row is recognized by
        ' its text and given an empty ID.
        selFeedID = Me.fpRecipe.Sheets(0).Cells(selRow, 6).Text

        If selFeedID = RM.GetString(RM.GetString("Total")) Then
            selFeedID = ""
            IsComp = False
        Else
            Call GetFeedName(selFeedID)
            IsComp = Farm(selFeedID).IsComposite
        End If
        If Not (C Is Nothing) Then
            ' A line is also treated as a mix when its feed in the working ration's recipe is a
            ' clsComposite, even if the Farm entry says otherwise. When C is Nothing, the line is
            ' never treated as a mix.
            If Trim(selFeedID) <> "" And Not C.Ration Is Nothing Then
                If C.Ration.Recipe Is Nothing Then
                Else
                    If TypeOf C.Ration.Recipe.Feeds(selFeedID) Is clsComposite Then IsComp = True
                End If
            End If
        Else
            IsComp = False
        End If

        If rtMouseBtn_Recipe = False Then
            If e.ColumnHeader = False Then
                Select Case e.Column
                    Case 0
                        If IsComp Then
                            'Need to allow user to view mix 
                            If Farm(selFeedID).Display_Formula = False Then
                                MsgBox(RM.GetString("The formula for this mix is not visible."), MsgBoxStyle.Information, Title:=RM.GetString("Cannot View Definition of Mix"))
                                Exit Sub
                            End If
                            If Feed_Password_Present(Farm(selFeedID).PWD) Then
                                ' The dialog gets a new clsComposite built from the recipe's
                                ' entry, plus the amount shown in column 2 converted by
                                ' RetrieveWeight.
                                Dim cmp As New clsComposite(C.Ration.Recipe.Feeds(selFeedID))
                                Dim Comp As clsComposite = cmp
                                Dim Amount As Single = RetrieveWeight(CType(Me.fpRecipe.Sheets(0).Cells(selRow, 2).Value, Single))
                                Dim Nm As String = Comp.Name

                                Dim Src As String = Comp.Source
                                Dim ID As String = Comp.SourceID
                                Dim MilID As String = Comp.Mill_ID
                                Dim Warning As Boolean = True
                                Dim alt As New ArrayList
                                Dim altDMFed As New List(Of Single)
                                Dim cur As Boolean = True

                                ' The dialog is placed 30 pixels to the right of the first three
                                ' recipe columns. If that point is within 300 pixels of the main
                                ' window's right edge, the dialog falls back to the form's left
                                ' edge.
                                Dim X As Integer = Me.Left + Me.fpRecipe.Left + (Me.fpRecipe.ActiveSheet.Columns(0).Width + Me.fpRecipe.ActiveSheet.Columns(1).Width + Me.fpRecipe.ActiveSheet.Columns(2).Width) + 30
                                If X > MainForm.Width - 300 Then X = Me.Left

                                Dim R As Rectangle = fpRecipe.GetCellRectangle(0, 0, selRow, selCol)
                                ' Y places the dialog just below the clicked cell, offset by the
                                ' main toolbar and the column header height.
                                Dim Y As Integer = Me.Top + MainForm.Toolbar.Top + MainForm.Toolbar.Height + Me.fpRecipe.Top + fpRecipe.Sheets(0).ColumnHeader.Rows(0).Height + R.Y + R.Height

                                ' Only mixes with a positive amount fed can be viewed; a zero or
                                ' negative amount shows a message instead.
                                If Amount > 0 Then
                                    'This code displays a mix within the ration recipe and it has an edit button in the upper left corner
                                    CompDef = New frmRationCompositeData(Nothing, Comp, Amount, cur, X, Y, False)
                                    CompDef.ShowDialog()
                                Else
                                    'This code displays a mix that is NOT fed.
                                    MsgBox(RM.GetString("Mix defintions can only be viewed within a ration for mixes that are actually fed.") & vbNewLine & vbNewLine &
                                          RM.GetString("Please enter an amount and try again."),
                                        MsgBoxStyle.Information,
                                        RM.GetString("Cannot View Definition of Un-Fed Mix"))
                                End If

                            End If
                        Else
                            ' Clicking a line that is not a mix closes any definition dialog still
                            ' referenced by CompDef.
                            If Not IsNothing(CompDef) Then
                                CompDef.Close()
                                CompDef = Nothing
                            End If
                        End If
                    Case Else
                        If Not IsNothing(CompDef) Then
                            CompDef.Close()
                            CompDef = Nothing
                        End If
                End Select
            Else
                Select Case e.Column
                    Case 1, 3
                        ' Copying the snapshot to the working ration is skipped silently when
                        ' there is no snapshot or it has no feeds. Otherwise, when the
                        ' confirmation setting is on, Cancel aborts the copy. OrElse makes the
                        ' prompt appear only after the snapshot checks pass.
                        If IsNothing(snapShotC) OrElse IsNothing(snapShotC.Ration) OrElse IsNothing(snapShotC.Ration.Feeds) OrElse snapShotC.Ration.Feeds.Count = 0 OrElse
                        (My.Settings.Recipes_Confirm_Snapshot_Working_Transfer AndAlso
                        (MsgBox(RM.GetString("This action will replace your Working Ration with your Snapshot.") & vbNewLine & vbNewLine &
                               RM.GetString("Do you wish to continue?"),
                               MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Exclamation,
                               Title:=RM.GetString("Confirm Replacing Working Ration")) = vbCancel)) Then
                            Exit Sub
                        End If
                        ' The working and alternative rations are replaced by new clsCattle
                        ' objects built from the snapshot pair, and the ration grid and outputs
                        ' are then rebuilt while SettingUp is set.
                        C = New clsCattle(snapShotC, "N/A", True)
                        altC = New clsCattle(altSnapshotC, "N/A", True)
                        SettingUp = True
                        SetUp_Ration()
                        SetUp_Ration_Outputs(True)
                        SettingUp = False
                    Case 2, 4
                        If My.Settings.Recipes_Confirm_Snapshot_Working_Transfer AndAlso
                        MsgBox(RM.GetString("This action will replace your Snapshot with your Working Ration.") & vbNewLine & vbNewLine &
                              RM.GetString("Do you wish to continue?"),
                              MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Exclamation,
                              Title:=RM.GetString("Confirm Replacing Snapshot")) = vbCancel Then
                            Exit Sub
                        End If
                        ' In the reverse direction, the snapshot pair becomes copies of the
                        ' working pair; no feed-count check is made here.
                        snapShotC = New clsCattle(C, "N/A", True)
                        altSnapshotC = New clsCattle(altC, "N/A", True)
                        SettingUp = True
                        SetUp_Ration()
                        SetUp_Ration_Outputs(True)
                        SettingUp = False
                End Select
                ' Every header click that is not cancelled ends by resizing the evaluation side,
                ' including clicks on columns that have no action.
                Size_Eval_Side()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies an edited mix to C and altC with the same dry matter amount. The current amount is
    ''' read from column 2 of selRow, which the click that opened the dialog set. Feed values,
    ''' totals and outputs are refreshed in that order.
    ''' </summary>
    Private Sub CompDef_CompDefChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CompDef.CompDefChanged
        Dim NewID As String = CompDef.Comp.ID
        Dim NewName As String = GetFeedName(NewID)
        Dim NewSource As String = GetSource(NewID)
        Dim NewSourceID As String = GetSourceID(NewID)

        ' The old amount must be read from the grid before the ration is edited, since
        ' Edit_DM_Amount receives it alongside the new amount from the dialog.
        Dim CurrentDMFed As Single = RetrieveWeight(CType(Me.fpRecipe.Sheets(0).Cells(selRow, 2).Value, Single))
        Dim NewDMFed As Single = CompDef.DMFed
        Dim CurrentTotalDM As Single = C.TotalDMFed
        Dim loc As String = C.Location
        Dim animalName As String = C.Name
        Dim fromLoad As Boolean = CompDef.Closing

        ' C and altC receive the same mix and amount, so the working and alternative rations stay
        ' matched on this line.
        C.Edit_Ration_Composite(CompDef.Comp, NewDMFed)
        C.Ration.Edit_DM_Amount(NewID, CurrentDMFed, NewDMFed, My.Settings.UserID)
        altC.Edit_Ration_Composite(CompDef.Comp, NewDMFed)
        altC.Ration.Edit_DM_Amount(NewID, CurrentDMFed, NewDMFed, My.Settings.UserID)

        SetUp_Feed_Values()
        Set_Total_Intake_Values()
        Call SetUp_Ration_Outputs(False)
    End Sub

    ''' <summary>
    ''' Records the cell being edited and its value so fpRecipe_EditModeOff can compare or restore
    ''' it. Column 0 stores Nothing, so that handler does not check edits there.
    ''' </summary>
    Private Sub fpRecipe_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpRecipe.EditModeOn
        selRow = Me.fpRecipe.Sheets(0).ActiveCell.Row.Index
        selCol = Me.fpRecipe.Sheets(0).ActiveCell.Column.Index

        If fpRecipe.ActiveSheet.ActiveCell.Column.Index <> 0 Then
            RecipeHoldVal = fpRecipe.ActiveSheet.ActiveCell.Value
        Else
            RecipeHoldVal = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Runs when editing ends. A non-numeric entry is put back to RecipeHoldVal. A changed number
    ''' outside column 7 goes to Recipe_Input_Check, and any result other than "OK" or "EXIT" is
    ''' treated as error text, rolled back and shown to the user. Column 7 changes are accepted
    ''' without a check. For example, with 12.5 held, typing "abc" restores 12.5, while typing 12.5
    ''' again compares equal after CSng and nothing happens.
    ''' </summary>
    Private Sub fpRecipe_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpRecipe.EditModeOff
        Dim UseProcessData As String = "OK"
        Dim Result As String

        If Not IsNothing(RecipeHoldVal) Then            'Cell Value Changed
            If Not IsNothing(fpRecipe.ActiveSheet.ActiveCell) Then
                If Not IsNumeric(fpRecipe.ActiveSheet.ActiveCell.Value) Then
                    fpRecipe.ActiveSheet.ActiveCell.Value = RecipeHoldVal
                Else
                    If CSng(fpRecipe.ActiveSheet.ActiveCell.Value) <> CSng(RecipeHoldVal) Then
                        If fpRecipe.ActiveSheet.ActiveCell.Column.Index <> 7 Then
                            ' Layout is suspended while the check may rewrite the recipe, and
                            ' resumed once editing stops.
                            fpRecipe.SuspendLayout()
                            UseProcessData = Recipe_Input_Check(fpRecipe.ActiveSheet.ActiveCell)
                            If Not (UseProcessData = "OK" Or UseProcessData = "EXIT") Then
                                If IsNumeric(fpRecipe.ActiveSheet.ActiveCell.Value) Then
                                    ' The rollback restores the held value and clears
                                    ' RecipeHoldVal before the message is shown.
                                    fpRecipe.ActiveSheet.ActiveCell.Value = RecipeHoldVal
                                    RecipeHoldVal = Nothing
                                    Me.fpRecipe.StopCellEditing()
                                    fpRecipe.ResumeLayout()
                                End If
                                Result = MsgBox(RM.GetString("The change you attempted raises the following error:") & vbNewLine & vbNewLine _
                                       & UseProcessData, MsgBoxStyle.Information, Title:=RM.GetString("Invalid Entry"))
                            End If
                            Me.fpRecipe.StopCellEditing()
                            fpRecipe.ResumeLayout()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records whether the last button pressed on fpRecipe was the right one; fpRecipe_CellClick
    ''' ignores clicks while this flag is True.
    ''' </summary>
    Private Sub fpRecipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fpRecipe.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            rtMouseBtn_Recipe = True
        Else
            rtMouseBtn_Recipe = False
        End If
    End Sub

#End Region

End Class
