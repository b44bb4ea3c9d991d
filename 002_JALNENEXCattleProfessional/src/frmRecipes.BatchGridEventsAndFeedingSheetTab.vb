' Sets up the grids on the batch report tab and the controls on the feeding sheet tab, and copies
' the user's edits into the shared workingC object. SetUpBatchType lays out the batch info grid in
' one of two modes and shows or hides the feeding fractions grid to match. Each editable grid
' follows the same pattern: EditModeOn holds the cell's prior value, and EditModeOff calls a Check
' function. That function writes an accepted value to workingC and returns "OK", or returns a
' localized message, in which case the held value is put back. SetUp_Feeding_Sheet_Tab loads every
' feeding sheet control from workingC and builds the grid only when the ration has usable data.
Option Strict Off
Option Explicit On

Imports JALNENEX.Cattle
Imports JALNENEX.Cattle_Class_Library
Imports DevComponents.DotNetBar
Imports C1.Win.C1Chart
Imports C1.Win.C1Report
Imports FarPoint.Win.Spread

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the batch info grid for one of two modes, records the mode in
    ''' workingC.BatchSheet_NumAnimals, and shows the feeding fractions grid only in
    ''' number-of-animals mode. It then resizes the tab. Nothing happens when workingC is Nothing.
    ''' </summary>
    Public Sub SetUpBatchType(ByVal OnNumAnimals As Boolean)

        If IsNothing(workingC) = False Then

            'Set up background colors for rows in the grid
            fpBatchInfo.Sheets(0).AlternatingRows(0).BackColor = My.Settings.OddRowColor
            fpBatchInfo.Sheets(0).AlternatingRows(1).BackColor = My.Settings.EvenRowColor
            ' Keeps just one sheet, so every later Sheets(0) reference targets the only sheet.
            fpBatchInfo.Sheets.Count = 1

            ' True selects number-of-animals mode, which uses a base group size and a step size.
            ' False selects total batch size mode, which uses a total size and a batch step.
            If OnNumAnimals = True Then

                workingC.BatchSheet_NumAnimals = True

                With fpBatchInfo.Sheets(0)

                    .ColumnHeader.Visible = False
                    .RowHeader.Visible = False
                    ' A 2x2 layout: column 0 holds the locked localized labels and column 1 the
                    ' editable values. BICheck matches the label text in column 0 to decide which
                    ' workingC field an edit goes to, so these labels must stay the exact RM
                    ' strings.
                    .Rows.Count = 2
                    .Columns.Count = 2
                    .Cells(0, 0).Value = RM.GetString("BaseNumberInGroup")
                    .Cells(0, 0).Locked = True
                    .Cells(0, 1).Value = workingC.BaseNumInGroup
                    .Cells(0, 1).CellType = Decimal0Cell
                    .Cells(0, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(0, 1).Locked = False
                    .Cells(1, 0).Value = RM.GetString("StepSize")
                    .Cells(1, 0).Locked = True
                    .Cells(1, 1).Value = workingC.StepSize
                    .Cells(1, 1).CellType = Decimal0Cell
                    .Cells(1, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(1, 1).Locked = False
                    'below: need for formatting in case "Total Batch Size" was on forage/concentrate
                    .Rows(1).Tag = "Last Row"

                End With

                'Set up background colors for rows in the grid
                fpFeedInfo.Sheets(0).AlternatingRows(0).BackColor = My.Settings.OddRowColor
                fpFeedInfo.Sheets(0).AlternatingRows(1).BackColor = My.Settings.EvenRowColor

                'Size columns on the feeds grid
                With fpFeedInfo.Sheets(0)
                    ' Column 0 is skipped here because ExtendColumn widens it separately below.
                    For i = 1 To .Columns.Count - 1
                        .Columns(i).Width = .Columns(i).GetPreferredWidth
                    Next
                End With

                SetUp_FeedInfo_Excess_Rows()
                ExtendColumn(fpFeedInfo, 0, 0, False)
                lblFeedingFractions.Visible = True
                fpFeedingFractions.Visible = True

                'color the sheet
                fpFeedingFractions.Sheets(0).AlternatingRows(0).BackColor = My.Settings.OddRowColor
                fpFeedingFractions.Sheets(0).AlternatingRows(1).BackColor = My.Settings.EvenRowColor

                'fill the feeding fractions sheet
                Dim FF, sum As Integer

                ' Rows 1 to 4 hold the four fractions and row 6 holds their total; rows 0 and 5
                ' are not written here. Example: fractions 40, 30, 20, 10 give 100 in row 6. Row 6
                ' is locked because FFCheck recomputes it and btnViewBatchSheet_Click checks it
                ' against 100.
                With fpFeedingFractions.Sheets(0)

                    For FF = 1 To 4
                        .Cells(FF, 1).CellType = Decimal0Cell
                    Next
                    sum = 0
                    .Cells(1, 1).Value = workingC.FeedingFrac1
                    .Cells(2, 1).Value = workingC.FeedingFrac2
                    .Cells(3, 1).Value = workingC.FeedingFrac3
                    .Cells(4, 1).Value = workingC.FeedingFrac4
                    sum = workingC.FeedingFrac1 + workingC.FeedingFrac2 + workingC.FeedingFrac3 + workingC.FeedingFrac4
                    .Cells(6, 1).Value = sum
                    .Cells(6, 1).CellType = Decimal0Cell
                    .Cells(6, 1).Locked = True

                End With

                fpFeedInfo.Sheets(0).Columns(1).Visible = True

            Else        'if user wants total batch size

                workingC.BatchSheet_NumAnimals = False
                'Set up background colors for rows in the grid
                fpBatchInfo.Sheets(0).AlternatingRows(0).BackColor = My.Settings.OddRowColor
                fpBatchInfo.Sheets(0).AlternatingRows(1).BackColor = My.Settings.EvenRowColor

                ' The labels become TotalBatchSize and BatchStepSize, which BICheck maps to the
                ' workingC fields of the same names. Only cell values, types, locks and alignment
                ' are written; row and column counts and header visibility are left as they were.
                With fpBatchInfo.Sheets(0)
                    .Cells(0, 0).Value = RM.GetString("TotalBatchSize")
                    .Cells(0, 0).Locked = True
                    .Cells(0, 1).Value = workingC.TotalBatchSize
                    .Cells(0, 1).CellType = Decimal0Cell
                    .Cells(0, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(1, 0).Value = RM.GetString("BatchStepSize")
                    .Cells(1, 0).Locked = True
                    .Cells(1, 1).Value = workingC.BatchStepSize
                    .Cells(1, 1).CellType = Decimal0Cell
                    .Cells(1, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                End With

                fpFeedInfo.Sheets(0).AlternatingRows(0).BackColor = My.Settings.OddRowColor
                fpFeedInfo.Sheets(0).AlternatingRows(1).BackColor = My.Settings.EvenRowColor

                With fpFeedInfo.Sheets(0)
                    ' In this mode the feed columns are widened to 1.4 times their preferred
                    ' width.
                    .Columns(1).Width = 1.4 * .Columns(1).GetPreferredWidth
                    If workingC.BatchSheet_NumAnimals = True Then
                        .Columns(2).Visible = True
                        .Columns(2).Width = 1.4 * .Columns(2).GetPreferredWidth
                    Else
                        .Columns(2).Visible = False
                    End If

                    'Size columns on the feeds grid
                    For col = 1 To .Columns.Count - 1
                        .Columns(col).Width = 1.4 * .Columns(col).GetPreferredWidth
                    Next

                End With

                lblFeedingFractions.Visible = False
                fpFeedingFractions.Visible = False
                fpFeedInfo.Sheets(0).Columns(1).Visible = False

            End If

            ' Size_Batch_Tab runs after both branches, so the tab layout follows whichever grids
            ' are now visible.
            Size_Batch_Tab()

        End If

    End Sub

#Region "fpRounding"

    ''' <summary>
    ''' Clicking column 1 of row 4 or row 5 copies that cell's value straight into a display flag.
    ''' btnViewBatchSheet_Click requires at least one of these two flags to be on. RoundCheck skips
    ''' validation for both rows.
    ''' </summary>
    Private Sub fpRounding_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpRounding.ButtonClicked

        If e.Column = 1 Then
            Select Case e.Row
                Case 4
                    workingC.ShowBatchesGrid = fpRounding.Sheets(0).Cells(4, 1).Value
                Case 5
                    workingC.ShowRunningTotals = fpRounding.Sheets(0).Cells(5, 1).Value
            End Select
        End If

    End Sub



    ''' <summary>
    ''' Holds the value from before the edit so that EditModeOff can restore it when RoundCheck
    ''' rejects the entry; a non-numeric starting value is held as 0.
    ''' </summary>
    Private Sub fpRounding_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpRounding.EditModeOn

        Dim ActiveCell As Cell = fpRounding.ActiveSheet.ActiveCell

        If IsNumeric(ActiveCell.Value) = True Then
            RNDholdVal = ActiveCell.Value
        Else
            RNDholdVal = 0
        End If

    End Sub


    Private Sub fpRounding_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpRounding.EditModeOff

        Dim Msg As String

        Dim ActiveCell As Cell = fpRounding.ActiveSheet.ActiveCell

        ' A non-numeric entry leaves edit mode without validation and without updating workingC,
        ' and the held value is reset.
        If IsNumeric(ActiveCell.Value) = False Then
            RNDholdVal = 0
            Exit Sub
        End If

        Msg = RoundCheck(ActiveCell)
        If Msg <> "OK" Then

            ActiveCell.Value = RNDholdVal
            MsgBox(Msg, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))

        End If


    End Sub

    ''' <summary>
    ''' Validates one edited rounding cell and, when it is accepted, writes it to workingC. Returns
    ''' "OK" or a localized message for the caller to show. The target field is chosen by the label
    ''' text in column 0 of the same row, not by the row index. Under Option Strict Off, Val is
    ''' compared late-bound as an Object.
    ''' </summary>
    Function RoundCheck(ByVal RndCell As Cell) As String


        Dim Msg As String
        Dim Col As Integer
        Dim Row As Integer
        Dim Txt As String
        Dim Val As Object

        Col = RndCell.Column.Index
        Row = RndCell.Row.Index
        Txt = fpRounding.Sheets(0).Cells(Row, 0).Value
        Val = RndCell.Value

        Select Case Row

            Case 4      'show batches grid - don't do a check here
                Msg = "OK"

            Case 5
                Msg = "OK"

            ' Accepted values run from 0 to 1000 inclusive: 1000 passes, while -1 and 1000.5 are
            ' rejected and workingC is left unchanged. A row whose label matches none of the three
            ' strings still returns "OK" without updating anything.
            Case Else
                '                  Numeric Checks
                If Val < 0 Then
                    Msg = RM.GetString("frmBatchRep_NoNegativeRoundVals")

                ElseIf Val > 1000 Then
                    Msg = RM.GetString("frmBatchRep_NoRoundValsGT1000")

                Else
                    '                    Done with Checks, no message, update info
                    'UPDATE ROUNDING
                    Select Case Txt
                        Case RM.GetString("Forages")
                            workingC.ForageRound = Val
                        Case RM.GetString("Concentrates")
                            workingC.ConcRound = Val
                        Case RM.GetString("Minerals")
                            workingC.MinRound = Val
                    End Select
                    Msg = "OK"

                End If
        End Select

        Return Msg

    End Function

#End Region

#Region "fpBatchInfo"
    ''' <summary>
    ''' Holds the value from before the edit, numeric or not, so a rejected edit can be undone.
    ''' </summary>
    Private Sub fpBatchInfo_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpBatchInfo.EditModeOn
        Dim ActiveCell As Cell = fpBatchInfo.ActiveSheet.ActiveCell
        BIholdVal = ActiveCell.Value
    End Sub

    ''' <summary>
    ''' Unlike the rounding and feeding fraction grids, this handler has no IsNumeric guard, so
    ''' every edit goes through BICheck.
    ''' </summary>
    Private Sub fpBatchInfo_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpBatchInfo.EditModeOff

        Dim Msg As String

        Dim ActiveCell As Cell = fpBatchInfo.ActiveSheet.ActiveCell

        Msg = BICheck(ActiveCell)
        If Msg <> "OK" Then

            ActiveCell.Value = BIholdVal
            MsgBox(Msg, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))

        End If

    End Sub

    ''' <summary>
    ''' Rejects negative values, reusing the rounding grid's message key, and otherwise stores the
    ''' value in the workingC field named by the row's column 0 label. The four labels cover both
    ''' layouts built by SetUpBatchType, so one check serves both modes.
    ''' </summary>
    Function BICheck(ByVal BICell As Cell) As String


        Dim Msg As String
        Dim Col As Integer
        Dim Row As Integer
        Dim Txt As String
        Dim Val As Object

        Col = BICell.Column.Index
        Row = BICell.Row.Index
        Txt = fpBatchInfo.Sheets(0).Cells(Row, 0).Value
        Val = BICell.Value

        '                  Numeric Checks
        If Val < 0 Then
            Msg = RM.GetString("frmBatchRep_NoNegativeRoundVals")
        Else
            Select Case Txt
                Case RM.GetString("BaseNumberInGroup") 'Row = 0
                    workingC.BaseNumInGroup = Val

                Case RM.GetString("StepSize")      'Row = 1
                    workingC.StepSize = Val

                Case RM.GetString("TotalBatchSize")
                    workingC.TotalBatchSize = Val

                Case RM.GetString("BatchStepSize")
                    workingC.BatchStepSize = Val

            End Select
            Msg = "OK"

        End If
        Return Msg

    End Function

#End Region

#Region "fpFeedingFractions"

    ''' <summary>
    ''' Uses the same hold-value pattern as fpRounding_EditModeOn, holding a non-numeric starting
    ''' value as 0.
    ''' </summary>
    Private Sub fpFeedingFractions_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpFeedingFractions.EditModeOn

        Dim ActiveCell As Cell = fpFeedingFractions.ActiveSheet.ActiveCell

        If IsNumeric(ActiveCell.Value) = True Then
            FFholdVal = ActiveCell.Value
        Else
            FFholdVal = 0
        End If

    End Sub


    Private Sub fpFeedingFractions_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpFeedingFractions.EditModeOff

        Dim Msg As String

        Dim ActiveCell As Cell = fpFeedingFractions.ActiveSheet.ActiveCell

        If IsNumeric(ActiveCell.Value) = False Then
            FFholdVal = 0
            Exit Sub
        End If

        Msg = FFCheck(ActiveCell)
        If Msg <> "OK" Then

            ActiveCell.Value = FFholdVal
            MsgBox(Msg, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))

        End If


    End Sub

    ''' <summary>
    ''' Stores a non-negative value in the FeedingFrac field chosen by the row's label, then
    ''' recomputes the total into row 6 so the grid matches workingC. Example: with the other
    ''' fractions at 40, 20 and 10, changing the 2nd from 30 to 35 makes row 6 show 105, which
    ''' btnViewBatchSheet_Click then refuses as over 100. A negative entry leaves both the field and
    ''' the total unchanged.
    ''' </summary>
    Function FFCheck(ByVal FFCell As Cell) As String


        Dim Msg As String
        Dim Col As Integer
        Dim Row As Integer
        Dim Txt As String
        Dim Val As Object
        Dim Sum As Integer

        Col = FFCell.Column.Index
        Row = FFCell.Row.Index
        Txt = fpFeedingFractions.Sheets(0).Cells(Row, 0).Value
        Val = FFCell.Value
        Sum = 0

        '                  Numeric Checks
        If Val < 0 Then
            Msg = RM.GetString("frmBatchRep_NoNegativeRoundVals")
        Else
            Select Case Txt
                Case RM.GetString("1st") 'Row = 0
                    workingC.FeedingFrac1 = Val

                Case RM.GetString("2nd")      'Row = 1
                    workingC.FeedingFrac2 = Val

                Case RM.GetString("3rd")
                    workingC.FeedingFrac3 = Val

                Case RM.GetString("4th")
                    workingC.FeedingFrac4 = Val

            End Select
            Sum = workingC.FeedingFrac1 + workingC.FeedingFrac2 + workingC.FeedingFrac3 + workingC.FeedingFrac4
            fpFeedingFractions.Sheets(0).Cells(6, 1).Value = Sum
            Msg = "OK"

        End If
        Return Msg

    End Function


#End Region

#Region "Feed Info"

    ''' <summary>
    ''' Holds the value from before the edit. FICheck returns only "OK", so the restore branch in
    ''' EditModeOff is never taken.
    ''' </summary>
    Private Sub fpFeedInfo_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpFeedInfo.EditModeOn

        Dim ActiveCell As Cell = fpFeedInfo.ActiveSheet.ActiveCell

        FIholdval = ActiveCell.Value

    End Sub
    Private Sub fpFeedInfo_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpFeedInfo.EditModeOff

        Dim Msg As String

        Dim ActiveCell As Cell = fpFeedInfo.ActiveSheet.ActiveCell

        Msg = FICheck(ActiveCell)
        If Msg <> "OK" Then

            ActiveCell.Value = FIholdval
            MsgBox(Msg, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))

        End If

    End Sub

    ''' <summary>
    ''' The column is identified by its header text in row 0, and the feed by the row's Tag, which
    ''' serves as the key into Recipe.Feeds. Only the VaryDM column has any effect: its value goes
    ''' through CultureNeutralVal and then CBool, and is stored only when the lookup yields a
    ''' clsFeed. Every other column is accepted without any update.
    ''' </summary>
    Function FICheck(ByVal FICell As Cell) As String

        Dim Col As Integer
        Dim Row As Integer
        Dim Txt As String
        Dim Tag As String
        Dim Val As Object

        Col = FICell.Column.Index
        Row = FICell.Row.Index
        Txt = fpFeedInfo.Sheets(0).Cells(0, Col).Value
        Tag = fpFeedInfo.Sheets(0).Rows(Row).Tag
        Val = FICell.Value

        '                  Column specific checks

        'Checks for Vary DM radio button
        If Txt = RM.GetString("VaryDM") Then
            If TypeOf workingC.Ration.Recipe.Feeds(Tag) Is clsFeed Then
                workingC.Ration.Recipe.Feeds(Tag).VaryDM = CBool(CultureNeutralVal(Val))
            End If
        End If

        Return "OK"

    End Function

#End Region

    ''' <summary>
    ''' Checks two conditions before building the report: at least one display flag must be on, and
    ''' in number-of-animals mode the feeding fraction total in row 6 must not exceed 100. The mode
    ''' is read from the combo box text, not from workingC.BatchSheet_NumAnimals. A total of exactly
    ''' 100 passes.
    ''' </summary>
    Private Sub btnViewBatchSheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewBatchSheet.Click
        ' Both totals start at zero and are passed to Create_Batch_Report together with workingC.
        Dim FeedTotalCost As Single = 0
        Dim FeedTotalDM As Single = 0

        If workingC.ShowBatchesGrid = False And workingC.ShowRunningTotals = False Then
            MessageBox.Show(RM.GetString("One or both of Show batches grid and Show running totals must be checked to display a batch report"))
            Exit Sub
        End If

        If cboBatchSheetType.Text = RM.GetString("NumberOfAnimals") AndAlso CSng(fpFeedingFractions.Sheets(0).Cells(6, 1).Value) > 100 Then
            MsgBox(RM.GetString("frmBatchRep_FeedingFracsSumGT100"), MsgBoxStyle.Information, RM.GetString("InvalidFeedingFractions"))
            Exit Sub
        End If

        Create_Batch_Report(workingC, FeedTotalCost, FeedTotalDM)

    End Sub

    ''' <summary>
    ''' Snaps the chosen column count and saves it to settings. Multiples of 5 and the values 1 and
    ''' 3 are kept, while 2 and 4 become 3. Any other value over 5 becomes 5 times the rounded
    ''' quotient: 7 gives 1.4, so 1 and thus 5; 8 gives 1.6, so 2 and thus 10. Writing the snapped
    ''' value back raises this event again, but the new value is kept as is and only saved. Nothing
    ''' happens while SettingUp is True.
    ''' </summary>
    Private Sub nudNumUnitColumns_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudNumUnitColumns.ValueChanged
        If SettingUp = True Then Exit Sub

        If nudNumUnitColumns.Value Mod 5 = 0 Then
            My.Settings.Num_Batch_Report_Columns = nudNumUnitColumns.Value
            My.Settings.Save()
        Else
            If nudNumUnitColumns.Value < 5 Then
                Select Case nudNumUnitColumns.Value
                    Case 1, 3
                        My.Settings.Num_Batch_Report_Columns = nudNumUnitColumns.Value
                        My.Settings.Save()
                    Case 2, 4
                        My.Settings.Num_Batch_Report_Columns = 3
                        My.Settings.Save()
                        nudNumUnitColumns.Value = 3
                End Select
            Else
                Dim Rtn As Integer = nudNumUnitColumns.Value / 5
                My.Settings.Num_Batch_Report_Columns = 5 * Rtn
                My.Settings.Save()

                nudNumUnitColumns.Value = 5 * Rtn
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the feeding sheet tab's controls from workingC, then builds the grid when the ration
    ''' has a recipe and nonzero dry matter fed. SettingUp_FeedingSheet is raised at the start and
    ''' cleared only after SetUp_FeedingSheet_Grid, so on the no-data path it stays True.
    ''' </summary>
    Public Sub SetUp_Feeding_Sheet_Tab()

        Dim FeedingSheetDataOK As Boolean

        SettingUp_FeedingSheet = True

        'turn off the focus indicator for all the sheets
        fpFeedingSheet.FocusRenderer = noFocus

        'Rename everything for the language

        lblBy.Text = RM.GetString("By")

        ' Index 0 is Cow or Animal and index 1 is Amount, matching workingC.FeedingSheet_By, which
        ' also selects the branch below.
        cboBy.Items.Clear()
        If workingC.Species = "Cattle" Then
            cboBy.Items.Add(RM.GetString("Cow"))
        Else
            cboBy.Items.Add(RM.GetString("Animal"))
        End If

        cboBy.Items.Add(RM.GetString("Amount"))
        cboBy.SelectedIndex = workingC.FeedingSheet_By

        lblDailyIntake.Text = RM.GetString("Daily Intake") & " (" & RM.GetString("%") & ")"
        lblIncrement.Text = RM.GetString("Increment")
        lblNumIncrements.Text = RM.GetString("Number of Increments")
        lblFeedingSheet_Rounding.Text = RM.GetString("Rounding")
        lblForages.Text = RM.GetString("Forages")
        lblConcentrates.Text = RM.GetString("Concentrates")
        lblMinerals.Text = RM.GetString("Minerals")
        lblComposites.Text = RM.GetString("Mixes")
        btnPrintFeedingSheet.Text = RM. _
                GetString("Print")
        btnFeedingSheet_SetFont.Text = RM.GetString("Set Font")
        btnReorderFeedingSheetFeeds.Text = RM.GetString("Manage Feeds")
        lblSpanishFeedingSheets.Text = RM.GetString("Print Feeding Sheets in Spanish")
        lblAddFeedSheetNotesToReport.Text = RM.GetString("Add Feedsheet Notes to Report")
        chkAddFeedSheetNotesToReport.Checked = workingC.FeedSheetNotes_IncludeInReport
        lblFeedsheetsPrintMode.Text = RM.GetString("Print Mode")

        With cboFeedsheetsPrintMode
            .Items.Clear()
            .Items.Add(RM.GetString("Portrait"))
            .Items.Add(RM.GetString("Landscape"))
            If My.Settings.FeedingSheet_Landscape_Mode = False Then .SelectedIndex = 0 Else .SelectedIndex = 1
        End With
        btnNotes_Save.Text = RM.GetString("Save")
        btnNotes_Cancel.Text = RM.GetString("Cancel")

        'set some stuff that needs to be set depending on whether animal or amount is selected
        If workingC.FeedingSheet_By = 0 Then
            'set the number
            lblNumOrAmt.Text = RM.GetString("Number")
            nudNumOrAmt.DecimalPlaces = 0
            ' The maximum is raised to NumAnimals when the herd exceeds 25000 so that assigning
            ' Value stays inside the control's range, because NumericUpDown throws for a value
            ' outside it. For example, 30000 animals sets the maximum to 30000.
            If workingC.NumAnimals < 25000 Then
                nudNumOrAmt.Maximum = 25000
            Else
                nudNumOrAmt.Maximum = workingC.NumAnimals
            End If
            nudIncrement.Increment = 1
            nudIncrement.Maximum = 1000
            nudNumOrAmt.Value = workingC.NumAnimals

            ' Column 5 of the layout holds the daily intake controls: a width of 75 shows it here,
            ' and a width of 0 hides it in amount mode.
            tlpFeedingSheet.ColumnStyles(5).Width = 75
            lblDailyIntake.Visible = True
            nudDailyIntake.Visible = True
            ' A stored value above the control's maximum is clamped first, for the same range
            ' reason, and then settings are saved. The same clamp-then-save step is repeated below
            ' for the amount, the increment and the number of increments.
            If workingC.FeedingSheet_perIntake > nudDailyIntake.Maximum Then
                workingC.FeedingSheet_perIntake = nudDailyIntake.Maximum
                My.Settings.Save()
            End If
            nudDailyIntake.Value = workingC.FeedingSheet_perIntake
        Else
            nudNumOrAmt.DecimalPlaces = 2
            nudNumOrAmt.Maximum = 50000
            nudIncrement.Increment = 100
            nudIncrement.Maximum = 1000
            If My.Settings.Metric = True Then
                lblNumOrAmt.Text = RM.GetString("Amount") & " (" & RM.GetString("kg") & ")"
            Else
                lblNumOrAmt.Text = RM.GetString("Amount") & " (" & RM.GetString("lbs") & ")"
            End If
            If workingC.FeedingSheet_Amount > nudNumOrAmt.Maximum Then
                workingC.FeedingSheet_Amount = nudNumOrAmt.Maximum
                My.Settings.Save()
            End If
            nudNumOrAmt.Value = workingC.FeedingSheet_Amount
            lblDailyIntake.Visible = False
            nudDailyIntake.Visible = False
            tlpFeedingSheet.ColumnStyles(5).Width = 0
        End If

        ' The maximum is set before Value is assigned, because NumericUpDown rejects a value
        ' outside its current range.
        nudNumIncrements.Maximum = 1000
        If workingC.FeedingSheet_Increment > nudIncrement.Maximum Then
            workingC.FeedingSheet_Increment = nudIncrement.Maximum
            My.Settings.Save()
        End If
        nudIncrement.Value = workingC.FeedingSheet_Increment
        If workingC.FeedingSheet_NumIncrements > nudNumIncrements.Maximum Then
            workingC.FeedingSheet_NumIncrements = nudNumIncrements.Maximum
            My.Settings.Save()
        End If
        nudNumIncrements.Value = workingC.FeedingSheet_NumIncrements

        ' The four rounding combo boxes and the Spanish option are set directly from the stored
        ' indices and flag in workingC.
        cboForageRounding.SelectedIndex = workingC.FeedingSheet_ForageRounding
        cboConcentrateRounding.SelectedIndex = workingC.FeedingSheet_ConcentrateRounding
        cboMineralRounding.SelectedIndex = workingC.FeedingSheet_MineralRounding
        cboCompositesRounding.SelectedIndex = workingC.FeedingSheet_CompositeRounding
        chkSpanishFeedingSheets.Checked = workingC.Print_Feeding_Sheet_In_Spanish

        'test the data to see if it will set up the grid or show the set up instruction message
        FeedingSheetDataOK = True
        ' Failing any one test skips the grid: no working object, no recipe, or zero total dry
        ' matter fed.
        If IsNothing(workingC) = True Then FeedingSheetDataOK = False
        If IsNothing(workingC.Ration.Recipe) = True Then FeedingSheetDataOK = False
        If workingC.TotalDMFed = 0 Then FeedingSheetDataOK = False

        If FeedingSheetDataOK = False Then
            'set things up so that they don't get used
            FeedingSheet_FeedIDs = New List(Of String)
            FeedingSheet_Topdress_Percentages = New List(Of Single)
            FeedingSheet_Excluded = New List(Of Boolean)
            Excluded_FeedIDs = New List(Of String)
            txtFeedingSheetNotes.Text = ""
            tlpFeedingSheetNotes.Enabled = False
        Else
            tlpFeedingSheetNotes.Enabled = True
            SetUp_FeedingSheetNotes()
            ' The per-feed lists are kept across calls for the same recipe name and are reset only
            ' when the name changes. Excluded_FeedIDs is not reset here, unlike on the no-data
            ' path.
            If FeedingSheet_Recipe <> workingC.Ration.Recipe.Name Then
                'in case it was killed along the way and will reload later, set up some stuff
                FeedingSheet_FeedIDs = New List(Of String)
                FeedingSheet_Topdress_Percentages = New List(Of Single)
                FeedingSheet_Excluded = New List(Of Boolean)
                FeedingSheet_Recipe = workingC.Ration.Recipe.Name
            End If
            SetUp_FeedingSheet_Grid()
            SettingUp_FeedingSheet = False
        End If

    End Sub

End Class
