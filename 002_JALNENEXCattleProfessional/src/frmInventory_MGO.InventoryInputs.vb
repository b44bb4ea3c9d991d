' Builds and maintains the spreadsheet grid of per-feed inventory inputs for the multi-group
' optimizer, and decides whether the optimizer may be started. SetUp_InventoryInputs fills one row
' per entry in FeedIDs from the farm feed records, converting stored values to display units. It
' then calls Format_InventoryInputs, which sizes the columns and pads the sheet with locked blank
' rows. For an edit, EditModeOn saves the cell's prior value in InvInputs_holdVal, and EditModeOff
' passes the cell to InventoryInputs_Input_Check, which writes any change through
' Action__Edit_Feed and notifies MGO. EditModeOff then recomputes the row's maximum weight per
' day. Check_Optimizer_Inputs enables or disables the optimize controls from MGO's run state,
' cattle count and conflict groups.
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmInventory_MGO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the active cell's value from the moment editing starts; the input check compares the
    ''' new value against it, a rejected edit restores it, and it is reset to Nothing after each
    ''' handled edit.
    ''' </summary>
    Private InvInputs_holdVal As Object

    ''' <summary>
    ''' Text of the conflict report that Check_Optimizer_Inputs builds and shows in txtMessage.
    ''' </summary>
    Private msg As String

    ''' <summary>
    ''' Rebuilds the grid from FeedIDs: columns 0-5 are editable inputs, column 6 is the locked
    ''' computed maximum weight per day, and hidden column 7 keeps each feed's DM percentage for the
    ''' recalculation in EditModeOff.
    ''' </summary>
    Public Sub SetUp_InventoryInputs()
        ' One cell type object is made per column and assigned to that column's cell in every row;
        ' a minimum of 0 keeps negative entries out.
        Dim FeedAmountCol As New FarPoint.Win.Spread.CellType.NumberCellType()
        FeedAmountCol.DecimalPlaces = 2
        FeedAmountCol.MinimumValue = 0


        Dim DaysCol As New FarPoint.Win.Spread.CellType.NumberCellType()
        DaysCol.DecimalPlaces = 0
        DaysCol.MinimumValue = 0


        Dim PriceCol As New FarPoint.Win.Spread.CellType.NumberCellType()
        PriceCol.DecimalPlaces = 2
        PriceCol.MinimumValue = 0

        ' Shrink and minimum percent used are percentages, so they are limited to 0 to 100 with
        ' one decimal place.
        Dim ShrinkCol As New FarPoint.Win.Spread.CellType.NumberCellType()
        ShrinkCol.DecimalPlaces = 1
        ShrinkCol.MinimumValue = 0
        ShrinkCol.MaximumValue = 100

        Dim MinusedCol As New FarPoint.Win.Spread.CellType.NumberCellType()
        MinusedCol.DecimalPlaces = 1
        MinusedCol.MinimumValue = 0
        MinusedCol.MaximumValue = 100

        Dim PurchasedCol As New FarPoint.Win.Spread.CellType.CheckBoxCellType


        Dim MaxWeightCol As New FarPoint.Win.Spread.CellType.NumberCellType()
        MaxWeightCol.DecimalPlaces = 2
        MaxWeightCol.MinimumValue = 0

        ' While SettingUp is true, InventoryInputs_Input_Check returns "EXIT", so filling cells
        ' here writes nothing back to the feed records.
        SettingUp = True

        fpInventoryInputs.Font = My.Settings.ProgramFont
        fpInventoryInputs.Sheets(0).AlternatingRows(0).BackColor = My.Settings.OddRowColor
        fpInventoryInputs.Sheets(0).AlternatingRows(1).BackColor = My.Settings.EvenRowColor

        fpInventoryInputs.Sheets(0).GrayAreaBackColor = Color.White

        fpInventoryInputs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded

        fpInventoryInputs.Sheets(0).SheetCornerStyle.BackColor = Color.WhiteSmoke
        fpInventoryInputs.Sheets(0).RowHeader.Columns(0).BackColor = Color.WhiteSmoke

        With fpInventoryInputs.Sheets(0)
            ' Columns 0-6 show data and column 7 holds the hidden DM percentage; column 8 gets no
            ' cell type or value here.
            .Columns.Count = 9
            .Rows.Count = FeedIDs.Count
            .ColumnHeader.Visible = True
            .RowHeader.Visible = True

            If My.Settings.Metric Then
                .ColumnHeader.Columns(0).Label = RM.GetString("Inventory Amount") & " (" & RM.GetString("MT") & ")"
            Else
                .ColumnHeader.Columns(0).Label = RM.GetString("Inventory Amount") & " (" & RM.GetString("Tons") & ")"
            End If

            .ColumnHeader.Columns(1).Label = RM.GetString("# Days")
            .ColumnHeader.Columns(2).Label = RM.GetString("Shrink") & " (%)"
            .ColumnHeader.Columns(3).Label = RM.GetString("Min.") & " % " & RM.GetString("Used")

            If My.Settings.Metric Then
                .ColumnHeader.Columns(4).Label = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & RM.GetString("/MT") & ")"
            Else
                .ColumnHeader.Columns(4).Label = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & RM.GetString("/Ton") & ")"
            End If

            .ColumnHeader.Columns(5).Label = RM.GetString("Purchased")

            If My.Settings.Metric Then
                .ColumnHeader.Columns(6).Label = RM.GetString("Max.") & " kg/" & RM.GetString("day")
            Else
                .ColumnHeader.Columns(6).Label = RM.GetString("Max.") & " lbs/" & RM.GetString("day")
            End If


            ' These tags are the field names that InventoryInputs_Input_Check passes to
            ' Action__Edit_Feed; columns 6 and 7 get no tag, so an edit there makes the check
            ' return "EXIT".
            .Columns(0).Tag = "Inventory Amount"
            .Columns(1).Tag = "Inventory Days"
            .Columns(2).Tag = "Shrink Percentage"
            .Columns(3).Tag = "Minimum Percentage Used"
            .Columns(4).Tag = "WorkingPrice"
            .Columns(5).Tag = "Purchased"

            Dim Fd As Object
            Dim DMPer As Single
            Dim Amount As Single
            Dim Days As Integer
            Dim Shrink As Single
            Dim Minused As Single
            Dim WorkPrice As Single
            Dim Purch As Boolean
            Dim MaxWtPerDay As Single

            If FeedIDs.Count > 0 Then
                For i As Integer = 0 To FeedIDs.Count - 1
                    ' The row tag carries the feed ID; the input check reads it to find the feed,
                    ' and SetUp_InventoryInputs_Excess_Rows counts data rows up to the first blank
                    ' tag.
                    .Rows(i).Tag = FeedIDs(i)


                    .RowHeader.Rows(i).Label = GetSimplestFeedID(FeedIDs(i))

                    .Cells(i, 0).CellType = FeedAmountCol
                    .Cells(i, 0).Locked = False

                    .Cells(i, 1).CellType = DaysCol
                    .Cells(i, 1).Locked = False

                    .Cells(i, 2).CellType = ShrinkCol
                    .Cells(i, 2).Locked = False

                    .Cells(i, 3).CellType = MinusedCol
                    .Cells(i, 3).Locked = False

                    .Cells(i, 4).CellType = PriceCol
                    .Cells(i, 4).Locked = False

                    .Cells(i, 5).CellType = PurchasedCol
                    .Cells(i, 5).Locked = False

                    .Cells(i, 6).CellType = MaxWeightCol
                    .Cells(i, 6).Locked = True

                    ' A record that is not a clsFeed is treated as a clsComposite; both branches
                    ' read the same properties, converting stored amounts and prices to display
                    ' units with DisplayTon and DisplayPerTon.
                    Fd = FarmDB_Get_Feed(Farm(FeedIDs(i)))

                    If TypeOf Fd Is clsFeed Then
                        With CType(Fd, clsFeed)
                            DMPer = .DM
                            Amount = DisplayTon(.InventoryAmount)
                            Days = .InventoryDays
                            Shrink = .ShrinkPercentage
                            Minused = .MinPercentageUsed
                            WorkPrice = DisplayPerTon(.WorkingPrice)
                            Purch = .Purchased

                            ' DM_FeedBasis selects the dry-matter calculation, which also needs
                            ' the DM percentage, over the as-fed one; both use the stored
                            ' .InventoryAmount, not the display Amount, and the result is
                            ' converted once by DisplayWeight.
                            If DM_FeedBasis Then
                                MaxWtPerDay = MGO.Calculate_DM_Amt_Per_Day(.InventoryAmount, Days, Shrink, DMPer)
                            Else
                                MaxWtPerDay = MGO.Calculate_AF_Amt_Per_Day(.InventoryAmount, Days, Shrink)
                            End If

                            MaxWtPerDay = DisplayWeight(MaxWtPerDay)

                        End With
                    Else
                        With CType(Fd, clsComposite)
                            DMPer = .DM
                            Amount = DisplayTon(.InventoryAmount)
                            Days = .InventoryDays
                            Shrink = .ShrinkPercentage
                            Minused = .MinPercentageUsed
                            WorkPrice = DisplayPerTon(.WorkingPrice)
                            Purch = .Purchased

                            If DM_FeedBasis Then
                                MaxWtPerDay = MGO.Calculate_DM_Amt_Per_Day(.InventoryAmount, Days, Shrink, DMPer)
                            Else
                                MaxWtPerDay = MGO.Calculate_AF_Amt_Per_Day(.InventoryAmount, Days, Shrink)
                            End If

                            MaxWtPerDay = DisplayWeight(MaxWtPerDay)

                        End With
                    End If


                    .Cells(i, 0).Value = Amount
                    .Cells(i, 1).Value = Days
                    .Cells(i, 2).Value = Shrink
                    .Cells(i, 3).Value = Minused
                    .Cells(i, 4).Value = WorkPrice
                    .Cells(i, 5).Value = Purch
                    .Cells(i, 6).Value = MaxWtPerDay

                    .Cells(i, 7).Value = DMPer
                Next
            Else
                ' With no feeds the sheet is cleared and left with one untagged row; the padding
                ' step then sees zero data rows and fills the sheet with blank rows from row 0.
                .Rows.Count = 0
                .Rows.Count = 1
            End If

            ' DM percentage is only an input to the max-per-day recalculation, so its column stays
            ' hidden.
            .Columns(7).Visible = False


            Format_InventoryInputs()

        End With

        SettingUp = False

    End Sub

    ''' <summary>
    ''' Sizes the row header and columns 0-6 from their longest text times the font size, centres
    ''' those columns, then pads the sheet with blank rows and passes it to ExtendColumn.
    ''' </summary>
    Public Sub Format_InventoryInputs()
        With fpInventoryInputs.Sheets(0)
            Dim MaxLabel As Integer = 0
            Dim MaxLength() As Integer = New Integer(7) {}


            For r = 0 To .Rows.Count - 1
                ' A blank row's one-space label counts here with length 1; only truly empty labels
                ' are skipped.
                If .RowHeader.Rows(r).Label <> "" Then MaxLabel = Math.Max(.RowHeader.Rows(r).Label.Length, MaxLabel)
            Next

            For c = 0 To 6
                ' The header label is the starting width, so a column is never sized narrower than
                ' its header text.
                MaxLength(c) = .Columns(c).Label.Length
                For r = 0 To .Rows.Count - 1
                    ' Scanning a column stops at its first empty cell, so blank padding rows below
                    ' the data do not widen it.
                    If .Cells(r, c).Text = "" Then Exit For
                    MaxLength(c) = Math.Max(.Cells(r, c).Text.Length, MaxLength(c))
                Next
            Next


            ' Example: a widest label of 10 characters at font size 8 gives CInt(1.25 * 10 * 8) =
            ' 100; labels of 25 or more characters use the smaller factor, so 30 characters at
            ' size 8 gives 264.
            If MaxLabel < 25 Then
                .RowHeader.Columns(0).Width = CInt(1.25 * MaxLabel * fpInventoryInputs.Font.Size)
            Else
                .RowHeader.Columns(0).Width = CInt(1.1 * MaxLabel * fpInventoryInputs.Font.Size)
            End If

            For c = 0 To 6
                ' Same rule for data columns with a threshold of 20 characters: 8 characters at
                ' size 10 gives a width of 100, while 24 characters at size 10 gives 264.
                If MaxLength(c) < 20 Then
                    .Columns(c).Width = CInt(1.25 * MaxLength(c) * fpInventoryInputs.Font.Size)
                Else
                    .Columns(c).Width = CInt(1.1 * MaxLength(c) * fpInventoryInputs.Font.Size)
                End If

                .Columns(c).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Columns(c).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next


            .RowHeader.Columns(0).AllowAutoSort = True

        End With

        ' Padding runs after the widths are set, and since blank rows have empty cells they would
        ' not have changed the widths anyway.
        SetUp_InventoryInputs_Excess_Rows()

        ExtendColumn(fpInventoryInputs, 999, 0, False)
    End Sub

    ''' <summary>
    ''' Tops up the sheet to NumRowsToFit rows so the visible area is filled. Example: with 3 feed
    ''' rows and Rw = 10, rows 3 to 9 become locked blank rows and the vertical scroll bar is always
    ''' shown. With Rw or more feed rows, nothing is added and the bar appears as needed.
    ''' </summary>
    Public Sub SetUp_InventoryInputs_Excess_Rows()
        Dim Rw As Integer = NumRowsToFit(fpInventoryInputs)


        If fpInventoryInputs.ActiveSheet.Rows.Count > 0 Then
            Dim y As Integer = 0
            For R = 0 To fpInventoryInputs.ActiveSheet.Rows.Count - 1
                ' Trim turns a Nothing tag into an empty string, so the first untagged row ends
                ' the count of data rows.
                If Trim(CType(fpInventoryInputs.ActiveSheet.Rows(R).Tag, String)) = "" Then Exit For
                y += 1
            Next

            If y < Rw Then
                fpInventoryInputs.ActiveSheet.Rows.Count = Rw
                For R = y To Rw - 1
                    SetUp_InventoryInputs_Blank_Row(R)
                Next
                fpInventoryInputs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
            Else
                fpInventoryInputs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            End If
        Else
            fpInventoryInputs.ActiveSheet.Rows.Count = Rw
            For R = 0 To Rw - 1
                SetUp_InventoryInputs_Blank_Row(R)
            Next
            fpInventoryInputs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        End If
    End Sub

    ''' <summary>
    ''' Blanks the text of columns 0-6 in row x and locks the row, so the padding rows cannot be
    ''' edited.
    ''' </summary>
    Public Sub SetUp_InventoryInputs_Blank_Row(ByVal x As Integer)
        Dim PurchasedCol As New FarPoint.Win.Spread.CellType.CheckBoxCellType

        With fpInventoryInputs.ActiveSheet
            If x > (.Rows.Count - 1) Then .Rows.Count = x - 1

            .Cells(x, 0).Text = ""
            .Cells(x, 1).Text = ""
            .Cells(x, 2).Text = ""
            .Cells(x, 3).Text = ""
            .Cells(x, 4).Text = ""
            .Cells(x, 5).Text = ""
            .Cells(x, 6).Text = ""

            .Rows(x).Label = " "
            .Rows(x).Locked = True
        End With
    End Sub


    ''' <summary>
    ''' Records the value before the edit and marks the current screen, which EditModeOff requires
    ''' before it will act.
    ''' </summary>
    Private Sub fpInventoryInputs_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpInventoryInputs.EditModeOn
        InvInputs_holdVal = fpInventoryInputs.ActiveSheet.ActiveCell.Value
        curScreen = "Inventory & Multi-Group Optimizer"
    End Sub
    ''' <summary>
    ''' Validates and saves the edited cell. A result other than "OK" restores the held value,
    ''' silently for "EXIT" or "CANCEL" and with a message box for any other text. On "OK" it
    ''' recomputes column 6 from columns 0, 1, 2 and hidden column 7 of the row.
    ''' </summary>
    Private Sub fpInventoryInputs_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpInventoryInputs.EditModeOff
        Dim Result As String = "OK"

        If curScreen <> "Inventory & Multi-Group Optimizer" Then
            InvInputs_holdVal = Nothing
            Exit Sub
        End If

        Dim DayCt As Integer
        Dim Dat, DMPer, Shrink, MaxFeed As Single

        ' A held value of Nothing, whether the cell was empty when editing began or no EditModeOn
        ' preceded this call, skips checking and saving.
        If InvInputs_holdVal IsNot Nothing Then
            Dim rw As Integer = fpInventoryInputs.ActiveSheet.ActiveCell.Row.Index 'index of row that's being closed
            Dim cl As Integer = fpInventoryInputs.ActiveSheet.ActiveCell.Column.Index 'index of column that's being closed

            Result = InventoryInputs_Input_Check(CType(fpInventoryInputs.ActiveSheet.ActiveCell, FarPoint.Win.Spread.Cell))
            Application.DoEvents()

            If Result <> "OK" Then
                If Result = "EXIT" Or Result = "CANCEL" Then
                    fpInventoryInputs.ActiveSheet.ActiveCell.Value = InvInputs_holdVal
                    Application.DoEvents()
                Else
                    fpInventoryInputs.ActiveSheet.ActiveCell.Value = InvInputs_holdVal
                    MsgBox(Result, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
                End If
            Else
                With fpInventoryInputs.Sheets(0)

                    ' Column 0 holds display units, so RetrieveTon converts it back to stored
                    ' units, matching the value SetUp passes to the same MGO calculation;
                    ' DisplayWeight converts the result for column 6.
                    Dat = RetrieveTon(CType(.Cells(rw, 0).Value, Single))
                    DayCt = CType(.Cells(rw, 1).Value, Integer)
                    Shrink = CType(.Cells(rw, 2).Value, Single)
                    DMPer = CType(.Cells(rw, 7).Value, Single)
                    If DM_FeedBasis Then
                        MaxFeed = MGO.Calculate_DM_Amt_Per_Day(Dat, DayCt, Shrink, DMPer)
                    Else
                        MaxFeed = MGO.Calculate_AF_Amt_Per_Day(Dat, DayCt, Shrink)
                    End If

                    .Cells(rw, 6).Value = DisplayWeight(MaxFeed)

                End With
            End If

            InvInputs_holdVal = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Saves a changed cell to the farm feed record and returns "OK", or returns "EXIT" when
    ''' nothing should be saved. Equal old and new values of the same type, or numerically equal
    ''' numbers of different types, return "OK" without saving.
    ''' </summary>
    Public Function InventoryInputs_Input_Check(ByVal II_Cell As FarPoint.Win.Spread.Cell) As String
        Dim IN_Rw As Integer = II_Cell.Row.Index
        Dim IN_Cl As Integer = II_Cell.Column.Index
        Dim IN_FID As String = CType(fpInventoryInputs.ActiveSheet.Rows(IN_Rw).Tag, String)
        Dim IN_FName As String = GetFeedName(IN_FID)
        Dim IN_Source As String = GetSource(IN_FID)
        Dim IN_SourceID As String = GetSourceID(IN_FID)
        Dim IN_MillID As String = GetMill_ID(IN_FID)

        Dim CellTag As String = CType(fpInventoryInputs.ActiveSheet.Columns(IN_Cl).Tag, String)
        Dim cVal As Object = fpInventoryInputs.ActiveSheet.Cells(IN_Rw, IN_Cl).Value

        ' These guards run after the cell has been read, so a setup-time fill or an untagged
        ' column never reaches the save.
        If SettingUp Then Return "EXIT"
        If CellTag = "" Then Return "EXIT"

        If TypeName(cVal) = TypeName(InvInputs_holdVal) Then
            If cVal <> InvInputs_holdVal Then
                GoTo fakeout
            Else
                Return "OK"
            End If
        ElseIf IsNumeric(cVal) And IsNumeric(InvInputs_holdVal) Then
            If cVal <> InvInputs_holdVal Then
                GoTo fakeout
            Else
                Return "OK"
            End If
        ElseIf CellTag <> "Edited By" Then
            GoTo fakeout
        Else
            Return "EXIT"
        End If

fakeout:
        ' Each case passes the old value converted to the field's type together with the new
        ' value; for Inventory Amount the new value is first converted from display units with
        ' RetrieveTon. The Case Else branch handles shrink, minimum percent used and working price
        ' as Single.
        Select Case CellTag
            Case "Inventory Amount"
                Action__Edit_Feed("Farm", IN_FName, IN_Source, IN_SourceID, IN_MillID, CellTag, CSng(InvInputs_holdVal), RetrieveTon(CType(cVal, Single)), Action_Caller.MultiGroupOptimizer, 100.0F, True, True)

            Case "Inventory Days"
                Action__Edit_Feed("Farm", IN_FName, IN_Source, IN_SourceID, IN_MillID, CellTag, CInt(InvInputs_holdVal), cVal, Action_Caller.MultiGroupOptimizer, 100.0F, True, True)

            Case "Purchased"
                Action__Edit_Feed("Farm", IN_FName, IN_Source, IN_SourceID, IN_MillID, CellTag, CBool(InvInputs_holdVal), cVal, Action_Caller.MultiGroupOptimizer, 100.0F, True, True)

            Case Else
                Action__Edit_Feed("Farm", IN_FName, IN_Source, IN_SourceID, IN_MillID, CellTag, CSng(InvInputs_holdVal), cVal, Action_Caller.MultiGroupOptimizer, 100.0F, True, True)

        End Select

        ' The feed record is read again after the edit and passed to MGO.Feed_Edited, so the
        ' optimizer works from the updated values.
        Dim obj As Object = FarmDB_Get_Feed(Farm(IN_FID))
        MGO.Feed_Edited(obj)
        With MGO
        End With


        Return "OK"

    End Function

    ''' <summary>
    ''' Sets the state of the optimize button and the optimized-results option. A run optimizer
    ''' enables both, and no cattle disables both. Otherwise any conflict group disables both and
    ''' lists the conflicts, while no conflicts enables only the button with a ready message.
    ''' </summary>
    Public Sub Check_Optimizer_Inputs()
        If MGO.OptimizerHasBeenRun Then
            btnOptimize.Enabled = True
            rad_Opt_Optimized.Enabled = True
            Exit Sub
        End If

        If MGO.orgCattle.Count = 0 Then
            btnOptimize.Enabled = False
            rad_Opt_Optimized.Enabled = False
            Exit Sub
        End If


        Dim BarnNum, GrpName As String
        Dim ConfGrps As List(Of String) = MGO.Conflict_Groups

        If ConfGrps.Count > 0 Then
            For i = 0 To ConfGrps.Count - 1
                ' Each conflict group entry has the form "barn|group"; the part before the pipe is
                ' the barn or lot and the part after it is the group name.
                BarnNum = CStr(ConfGrps(i).Split("|"c)(0))
                GrpName = CStr(ConfGrps(i).Split("|"c)(1))
                msg = RM.GetString("The constraints for the following group contain conflict(s) that would prevent the optimizer from finding a solution") & ":"
                msg += vbNewLine & vbNewLine
                msg += RM.GetString("Group Name") & ":  " & GrpName
                msg += RM.GetString("Barn/Lot") & ":  " & BarnNum

                ' At most ten conflicts are listed per group: the upper bound is min(count - 1,
                ' 9), so with 14 conflicts indexes 0 to 9 are shown, followed by the ellipsis line
                ' because 14 > 10.
                For ii = 0 To Math.Min((CInt(MGO.opt_Conflicts(CInt(ConfGrps(i))).Count - 1)), 9)
                    msg += vbNewLine & MGO.opt_Conflicts(CInt(ConfGrps(i)))(ii) & vbNewLine
                Next

                If MGO.opt_Conflicts(CInt(ConfGrps(i))).Count > 10 Then
                    msg += vbTab & "    ...."
                End If

                msg += vbNewLine & vbNewLine & RM.GetString("Please adjust your constraints and try again.") & vbNewLine & vbNewLine & vbNewLine
            Next

            btnOptimize.Enabled = False
            rad_Opt_Optimized.Enabled = False
            txtMessage.Text = msg
        Else
            btnOptimize.Enabled = True
            txtMessage.Text = RM.GetString("Ready to optimize.")
        End If

    End Sub


End Class
