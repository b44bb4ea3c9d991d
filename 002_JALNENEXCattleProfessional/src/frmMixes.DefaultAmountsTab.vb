' Builds and edits the "default amounts" grid on fpCompData, where each of six animal classes gets
' a default ration amount plus a minimum and maximum optimizer constraint for the current Mix.
' SetUp_Default_Amounts lays out the sheet, fills it from Mix through DisplayWeight and then calls
' SetUp_Default_Amounts_Excess_Rows, which pads the sheet with locked blank rows from
' SetUp_Default_Amounts_Blank_Row. Editing is a two-step handshake: EditModeOn saves the cell's
' pre-edit value in holdVal_DefAmounts, and EditModeOff checks the new value, maps row and column
' to a field name, logs the change through Action__Edit_Feed and writes it to both Mix and
' snapMix. A holdVal_DefAmounts value below zero marks "no pending change".
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.CellType.TextCellType
Imports System.Drawing
Imports System.IO.Directory
Imports System.Windows.Forms.Control

Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

#Region "Setup Default Amounts Spreadsheet"


    ''' <summary>
    ''' Sets up sheet 0 as six fixed data rows by three value columns, plus a fourth locked column.
    ''' Data cells are typed and filled only when the mix's password check passes.
    ''' </summary>
    Public Sub SetUp_Default_Amounts()

        With fpCompData.Sheets(0)
            .GrayAreaBackColor = Color.White
            .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .SheetCornerStyle.BackColor = Color.WhiteSmoke
            .RowHeader.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
            .RowHeader.Columns(0).VerticalAlignment = CellVerticalAlignment.Center
            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            .ColumnHeader.Visible = True
            .ColumnHeader.AutoText = HeaderAutoText.Blank
            .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .ColumnHeader.DefaultStyle.Renderer = ecr 'This line removes the end cap renderer from the horizontal lines - 6/18/2012
            ' Two header rows let column 0's title span both rows while column 1's title spans the
            ' Min and Max sub-headers in columns 1 and 2.
            .ColumnHeader.Rows.Count = 2
            .Columns.Count = 4
            .Rows.Count = 6
            .ColumnHeader.Cells(0, 0).Text = RM.GetString("Default Ration Amounts") & " (" & UnitsStr & ")"
            .ColumnHeader.Cells(0, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .ColumnHeader.Cells(0, 0).RowSpan = 2

            .ColumnHeader.Cells(0, 1).Text = RM.GetString("Default Optimizer Constraints") & " (" & UnitsStr & ")"
            .ColumnHeader.Cells(0, 1).ColumnSpan = 2
            .ColumnHeader.Cells(0, 1).HorizontalAlignment = CellHorizontalAlignment.Center

            .ColumnHeader.Cells(1, 1).Text = RM.GetString("Min")
            .ColumnHeader.Cells(1, 1).HorizontalAlignment = CellHorizontalAlignment.Center
            .ColumnHeader.Cells(1, 2).Text = RM.GetString("Max")
            .ColumnHeader.Cells(1, 2).HorizontalAlignment = CellHorizontalAlignment.Center

            .RowHeaderVisible = True
            .RowHeader.AutoText = HeaderAutoText.Blank
            .RowHeader.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left


            ' The widest row label is measured after localization, so the row header width follows
            ' whatever text RM returns.
            Dim maxlen As Integer = 0
            .Rows(0).Label = RM.GetString("Lactating Dairy Cow")
            .Rows(1).Label = RM.GetString("Lactating Beef Cow")
            .Rows(2).Label = RM.GetString("Dry Cow")
            .Rows(3).Label = RM.GetString("Replacement Heifer")
            .Rows(4).Label = RM.GetString("Growing/Finishing")
            .Rows(5).Label = RM.GetString("Dual Purpose")

            ' Without this check the six rows keep their labels but get no number cell type and no
            ' values.
            If Feed_Password_Present(Mix.Password) = True Then
                Dim myCell As NumberCellType

                ' The format string picks one of the shared number cell types, and any string not
                ' listed falls through to six decimals.
                Select Case My.Settings.CompositesDecimalStr
                    Case "0"
                        myCell = Decimal0Cell
                    Case "0.0"
                        myCell = Decimal1Cell
                    Case "0.00"
                        myCell = Decimal2Cell
                    Case "0.000"
                        myCell = Decimal3Cell
                    Case "0.0000"
                        myCell = Decimal4Cell
                    Case "0.00000"
                        myCell = Decimal5Cell
                    Case Else
                        myCell = Decimal6Cell
                End Select

                For x As Integer = 0 To 5
                    For y As Integer = 0 To 2
                        .Cells(x, y).CellType = myCell
                        .Cells(x, y).HorizontalAlignment = CellHorizontalAlignment.Center
                        .Cells(x, y).VerticalAlignment = CellVerticalAlignment.Center
                    Next y
                Next x

                ' Row order must match the labels set above and the row-to-field mapping in
                ' fpCompData_EditModeOff: 0 LDC, 1 LBC, 2 DC, 3 RH, 4 GF, 5 DP. Column 0 holds the
                ' default amount, column 1 the minimum and column 2 the maximum.
                Dim ci As Integer = 0
                .Cells(ci, 0).Value = DisplayWeight(Mix.LDC_DefaultAmt)
                .Cells(ci, 1).Value = DisplayWeight(Mix.LDC_Opt_Min)
                .Cells(ci, 2).Value = DisplayWeight(Mix.LDC_Opt_Max)

                ci += 1
                .Cells(ci, 0).Value = DisplayWeight(Mix.LBC_DefaultAmt)
                .Cells(ci, 1).Value = DisplayWeight(Mix.LBC_Opt_Min)
                .Cells(ci, 2).Value = DisplayWeight(Mix.LBC_Opt_Max)

                ci += 1
                .Cells(ci, 0).Value = DisplayWeight(Mix.DC_DefaultAmt)
                .Cells(ci, 1).Value = DisplayWeight(Mix.DC_Opt_Min)
                .Cells(ci, 2).Value = DisplayWeight(Mix.DC_Opt_Max)

                ci += 1
                .Cells(ci, 0).Value = DisplayWeight(Mix.RH_DefaultAmt)
                .Cells(ci, 1).Value = DisplayWeight(Mix.RH_Opt_Min)
                .Cells(ci, 2).Value = DisplayWeight(Mix.RH_Opt_Max)

                ci += 1
                .Cells(ci, 0).Value = DisplayWeight(Mix.GF_DefaultAmt)
                .Cells(ci, 1).Value = DisplayWeight(Mix.GF_Opt_Min)
                .Cells(ci, 2).Value = DisplayWeight(Mix.GF_Opt_Max)

                ci += 1
                .Cells(ci, 0).Value = DisplayWeight(Mix.DP_DefaultAmt)
                .Cells(ci, 1).Value = DisplayWeight(Mix.DP_Opt_Min)
                .Cells(ci, 2).Value = DisplayWeight(Mix.DP_Opt_Max)
                ci += 1

                ' Only the 6×3 value block is unlocked here, while column 3 stays locked.
                For x As Integer = 0 To 5
                    For y As Integer = 0 To 2
                        .Cells(x, y).Locked = False
                    Next
                Next
                .Columns(3).Locked = True

                .SetActiveCell(0, 0)
            End If


            For r As Integer = 0 To 5
                If .Rows(r).Label.Length > maxlen Then maxlen = .Rows(r).Label.Length
            Next

            ' Width is one font-size unit per character of the longest label, so an 18-character
            ' label at font size 8 gives a width of 144.
            .RowHeader.Columns(0).Width = 1 * maxlen * fpCompData.Font.Size
            .Columns(0).Width = 1.05 * .Columns(0).GetPreferredWidth
            ' Columns 1 and 2 both take half of column 1's preferred width (the cell that carries
            ' the spanned constraints title), plus 5%, so Min and Max come out equal in width.
            .Columns(1).Width = 1.05 * .Columns(1).GetPreferredWidth / 2
            .Columns(2).Width = 1.05 * .Columns(1).GetPreferredWidth / 2
            ' Padding runs after Rows.Count was set to 6, because the helper adds rows relative to
            ' the current count.
            SetUp_Default_Amounts_Excess_Rows()
            AppearanceFunctions.ExtendColumn(fpCompData, 999, 0, False)

            ' This block has the final say on the data cells' lock state and overrides the unlock
            ' done in the password branch when Display_Formula is False.
            If Display_Formula = True Then
                For x As Integer = 0 To 5
                    For y As Integer = 0 To 2
                        .Cells(x, y).Locked = False
                    Next
                Next
            Else
                For x As Integer = 0 To 5
                    For y As Integer = 0 To 2
                        .Cells(x, y).Locked = True
                    Next
                Next
            End If

        End With

    End Sub
    ''' <summary>
    ''' Pads the active sheet with blank rows so the grid fills the visible area, using NumRowsToFit
    ''' as the target row count. On a non-empty sheet it expects exactly the six data rows to be
    ''' present.
    ''' </summary>
    Public Sub SetUp_Default_Amounts_Excess_Rows()
        Dim BottomRow As Integer = AppearanceFunctions.NumRowsToFit(fpCompData)
        Dim durateRows As Integer
        Dim lastFilledRow As Integer = 5
        With fpCompData.ActiveSheet

            ' On a sheet that already has rows, only the shortfall below BottomRow is added. For
            ' example, with BottomRow = 15 the count rises from 6 to 15 and rows 6 to 14 are
            ' blanked.
            If fpCompData.ActiveSheet.Rows.Count > 0 Then 'It's OK to add rows to an existing sheet
                durateRows = 6
                If lastFilledRow < 0 Then lastFilledRow = fpCompData.ActiveSheet.Rows.Count - 1
                If durateRows < BottomRow Then
                    fpCompData.ActiveSheet.Rows.Count += (BottomRow - durateRows) 'Add more rows
                    For i As Integer = lastFilledRow + 1 To fpCompData.ActiveSheet.Rows.Count - 1
                        SetUp_Default_Amounts_Blank_Row(i)
                    Next
                    ' With padding added, the scroll bar stays visible even when everything fits.
                    fpCompData.VerticalScrollBarPolicy = ScrollBarPolicy.Always
                Else
                    ' When six rows already reach or pass the fit count, nothing is added and
                    ' scrolling appears only when needed.
                    fpCompData.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
                End If
            Else
                ' An empty sheet is filled entirely with blank rows, 0 to BottomRow - 1.
                fpCompData.ActiveSheet.Rows.Count = BottomRow
                For i As Integer = 0 To BottomRow - 1
                    SetUp_Default_Amounts_Blank_Row(i)
                Next
                fpCompData.VerticalScrollBarPolicy = ScrollBarPolicy.Always
            End If
        End With
    End Sub
    ''' <summary>
    ''' Turns one row into a locked filler row, growing the sheet if Row lies beyond its end. Each
    ''' column gets a plain text cell holding a single space, so no numeric format shows and the row
    ''' cannot be edited.
    ''' </summary>
    Public Sub SetUp_Default_Amounts_Blank_Row(ByVal Row As Integer)
        Dim t As New FarPoint.Win.Spread.CellType.TextCellType
        With fpCompData.ActiveSheet
            If .Rows.Count - 1 < Row Then
                .Rows.Count = Row + 1
            End If
            For ml As Integer = 0 To .Columns.Count - 1
                .Cells(Row, ml).CellType = t
                .Cells(Row, ml).Text = " "
                .Cells(Row, ml).Locked = True
            Next
        End With
    End Sub
    ''' <summary>
    ''' Saves the cell's value before editing so EditModeOff can detect "unchanged" and restore the
    ''' old value when an entry is rejected.
    ''' </summary>
    Private Sub fpCompData_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpCompData.EditModeOn
        holdVal_DefAmounts = CSng(fpCompData.ActiveSheet.ActiveCell.Value)
    End Sub
    Private Sub fpCompData_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpCompData.EditModeOff
        'Return without doing anything if nothing was changed.
        If holdVal_DefAmounts < 0 Then Exit Sub
        ' The pre-edit display value is kept in display units, like the new value: Action__Edit_Feed
        ' converts both to stored units.
        Dim holdVal As Single = holdVal_DefAmounts
        ' Below this point a rejected entry writes holdVal_DefAmounts back into the cell and
        ' resets it to 0, not to the -1 sentinel.
        Dim ALLOWCHANGE As Boolean = True
        Dim myRow As Integer = fpCompData.ActiveSheet.ActiveCell.Row.Index
        Dim myCol As Integer = fpCompData.ActiveSheet.ActiveCell.Column.Index
        Dim holdVar As String = ""
        Dim newVal As Single
        ' The new value must be numeric and not negative. An equal value counts as no change, so
        ' retyping 25 over 25 sets the sentinel to -1 and saves nothing.
        If IsNumeric(fpCompData.ActiveSheet.ActiveCell.Value) = False Then
            ALLOWCHANGE = False
        ElseIf CSng(fpCompData.ActiveSheet.ActiveCell.Value) < 0 Then
            ALLOWCHANGE = False
        ElseIf CSng(fpCompData.ActiveSheet.ActiveCell.Value) = holdVal_DefAmounts Then
            holdVal_DefAmounts = -1
            Exit Sub
        Else
            newVal = CSng(fpCompData.ActiveSheet.ActiveCell.Value)
        End If
        ' Text or negative input is discarded by putting the pre-edit value back into the cell.
        If ALLOWCHANGE = False Then
            fpCompData.ActiveSheet.ActiveCell.Value = holdVal_DefAmounts
            holdVal_DefAmounts = 0
            Exit Sub
        End If
        ' The field name built from row and column drives both the range check and the final
        ' assignment. Any column other than 0 to 2 leaves holdVar empty, so neither Select below
        ' matches.
        If myCol = 0 Then
            Select Case myRow
                Case 0
                    holdVar = "LDC_DefaultAmt"
                Case 1
                    holdVar = "LBC_DefaultAmt"
                Case 2
                    holdVar = "DC_DefaultAmt"
                Case 3
                    holdVar = "RH_DefaultAmt"
                Case 4
                    holdVar = "GF_DefaultAmt"
                Case 5
                    holdVar = "DP_DefaultAmt"
            End Select
        ElseIf myCol = 1 Then
            Select Case myRow
                Case 0
                    holdVar = "LDC_Opt_Min"
                Case 1
                    holdVar = "LBC_Opt_Min"
                Case 2
                    holdVar = "DC_Opt_Min"
                Case 3
                    holdVar = "RH_Opt_Min"
                Case 4
                    holdVar = "GF_Opt_Min"
                Case 5
                    holdVar = "DP_Opt_Min"
            End Select
        ElseIf myCol = 2 Then
            Select Case myRow
                Case 0
                    holdVar = "LDC_Opt_Max"
                Case 1
                    holdVar = "LBC_Opt_Max"
                Case 2
                    holdVar = "DC_Opt_Max"
                Case 3
                    holdVar = "RH_Opt_Max"
                Case 4
                    holdVar = "GF_Opt_Max"
                Case 5
                    holdVar = "DP_Opt_Max"
            End Select
        End If

        ' Min must not exceed Max in the same row. The cell already holds the newly typed value
        ' when EditModeOff runs, so the comparison uses the new entry.
        Select Case holdVar
            Case "LDC_Opt_Min", "LBC_Opt_Min", "DC_Opt_Min", "RH_Opt_Min", "GF_Opt_Min", "DP_Opt_Min" 'These all applied to the Minimum column
                ' Here max1 holds the edited minimum and min1 holds the maximum to its right.
                ' Entering 12 as a minimum against a maximum of 10 makes max1 > min1, so the entry
                ' is rejected.
                Dim max1 As Double = CSng(fpCompData.ActiveSheet.Cells(myRow, myCol).Value)
                Dim min1 As Double = CSng(fpCompData.ActiveSheet.Cells(myRow, myCol + 1).Value)
                If max1 > min1 Then
                    MsgBox(RM.GetString("Minimum value must be less than or equal to the Maximum value."), MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
                    fpCompData.ActiveSheet.ActiveCell.Value = holdVal_DefAmounts
                    holdVal_DefAmounts = 0
                    Exit Sub
                End If
            Case "LDC_Opt_Max", "LBC_Opt_Max", "DC_Opt_Max", "RH_Opt_Max", "GF_Opt_Max", "DP_Opt_Max" 'These all applied to the Maximum column
                ' For the Max column the names match their cells: min1 comes from column 1 and
                ' max1 from the edited column 2. A maximum of 8 against a minimum of 10 is
                ' rejected.
                Dim min1 As Double = CSng(fpCompData.ActiveSheet.Cells(myRow, myCol - 1).Value)
                Dim max1 As Double = CSng(fpCompData.ActiveSheet.Cells(myRow, myCol).Value)

                If max1 < min1 Then
                    MsgBox(RM.GetString("Maximum value must be greater than or equal to the Minimum value."), MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
                    fpCompData.ActiveSheet.ActiveCell.Value = holdVal_DefAmounts
                    holdVal_DefAmounts = 0
                    Exit Sub
                End If
        End Select
        ' A False result from Unlock_Mix cancels the edit just as invalid input does, before
        ' anything is logged or stored.
        If Unlock_Mix() = False Then
            fpCompData.ActiveSheet.ActiveCell.Value = holdVal_DefAmounts
            holdVal_DefAmounts = 0
            Exit Sub
        End If

        Try
            ' The logging call gets the field name together with the old and new display values.
            ' If it throws, the Catch below shows the message and the Select is skipped, so Mix
            ' and snapMix keep their old values while the cell keeps the new one.
            Action__Edit_Feed("Farm", Mix.Name, Mix.Source, Mix.SourceID, Mix.Mill_ID, holdVar, holdVal, newVal, Action_Caller.Mixes_Screen, 100, True, True)

            ' Mix and snapMix both receive the same RetrieveWeight(newVal) result, so the two
            ' copies stay equal for the edited field. Each field name built in the mapping above
            ' has its own case here.
            Select Case holdVar
                Case "LDC_DefaultAmt"
                    Mix.LDC_DefaultAmt = RetrieveWeight(newVal)
                    snapMix.LDC_DefaultAmt = RetrieveWeight(newVal)
                Case "LBC_DefaultAmt"
                    Mix.LBC_DefaultAmt = RetrieveWeight(newVal)
                    snapMix.LBC_DefaultAmt = RetrieveWeight(newVal)
                Case "DC_DefaultAmt"
                    Mix.DC_DefaultAmt = RetrieveWeight(newVal)
                    snapMix.DC_DefaultAmt = RetrieveWeight(newVal)
                Case "RH_DefaultAmt"
                    Mix.RH_DefaultAmt = RetrieveWeight(newVal)
                    snapMix.RH_DefaultAmt = RetrieveWeight(newVal)
                Case "GF_DefaultAmt"
                    Mix.GF_DefaultAmt = RetrieveWeight(newVal)
                    snapMix.GF_DefaultAmt = RetrieveWeight(newVal)
                Case "DP_DefaultAmt"
                    Mix.DP_DefaultAmt = RetrieveWeight(newVal)
                    snapMix.DP_DefaultAmt = RetrieveWeight(newVal)

                Case "LDC_Opt_Min"
                    Mix.LDC_Opt_Min = RetrieveWeight(newVal)
                    snapMix.LDC_Opt_Min = RetrieveWeight(newVal)
                Case "LBC_Opt_Min"
                    Mix.LBC_Opt_Min = RetrieveWeight(newVal)
                    snapMix.LBC_Opt_Min = RetrieveWeight(newVal)
                Case "DC_Opt_Min"
                    Mix.DC_Opt_Min = RetrieveWeight(newVal)
                    snapMix.DC_Opt_Min = RetrieveWeight(newVal)
                Case "RH_Opt_Min"
                    Mix.RH_Opt_Min = RetrieveWeight(newVal)
                    snapMix.RH_Opt_Min = RetrieveWeight(newVal)
                Case "GF_Opt_Min"
                    Mix.GF_Opt_Min = RetrieveWeight(newVal)
                    snapMix.GF_Opt_Min = RetrieveWeight(newVal)
                Case "DP_Opt_Min"
                    Mix.DP_Opt_Min = RetrieveWeight(newVal)
                    snapMix.DP_Opt_Min = RetrieveWeight(newVal)

                Case "LDC_Opt_Max"
                    Mix.LDC_Opt_Max = RetrieveWeight(newVal)
                    snapMix.LDC_Opt_Max = RetrieveWeight(newVal)
                Case "LBC_Opt_Max"
                    Mix.LBC_Opt_Max = RetrieveWeight(newVal)
                    snapMix.LBC_Opt_Max = RetrieveWeight(newVal)
                Case "DC_Opt_Max"
                    Mix.DC_Opt_Max = RetrieveWeight(newVal)
                    snapMix.DC_Opt_Max = RetrieveWeight(newVal)
                Case "RH_Opt_Max"
                    Mix.RH_Opt_Max = RetrieveWeight(newVal)
                    snapMix.RH_Opt_Max = RetrieveWeight(newVal)
                Case "GF_Opt_Max"
                    Mix.GF_Opt_Max = RetrieveWeight(newVal)
                    snapMix.GF_Opt_Max = RetrieveWeight(newVal)
                Case "DP_Opt_Max"
                    Mix.DP_Opt_Max = RetrieveWeight(newVal)
                    snapMix.DP_Opt_Max = RetrieveWeight(newVal)
            End Select
        Catch ex As Exception
            ' Errors from logging or assignment are only reported and not rethrown, so the edit
            ' handler always returns normally.
            MsgBox(ex.Message, MsgBoxStyle.Information, "Error")
        End Try
    End Sub

#End Region

End Class
