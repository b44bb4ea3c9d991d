' Lays out the robot-feeding simulation settings grid, filling each input from saved user settings
' or a built-in default. It also draws bar charts from values already in the fpOutputs grid.
' SetUpFpRobotSimSettings builds a 10-row, 4-column form in fpRobotSimSettings. Its step-count
' cell (row 2, column 1) is read back by SetupInputGraph and SetupOutputGraph to decide how many
' fpOutputs columns to plot. SetupCboGraphOutput fills a selector from the fpOutputs row labels
' starting at row 8, and SetupOutputGraph maps the selected index back to that row, so the
' selector must be filled before the output graph is drawn. RecipeVerticalScrollBarPresent
' compares the counted recipe rows against how many rows fit in fpRecipe.
Imports FarPoint.Win.Spread

Partial Public Class frmRobot_Feeding
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows are used as form lines: 0 is the title, 1 the step size, 2 the step count, 4 the column
    ''' headers, 5 to 7 the assumptions and 9 the run button, with rows 3 and 8 left blank. Column 0
    ''' holds labels, columns 1 and 2 are spanned for a method or input, and column 3 holds the
    ''' value.
    ''' </summary>
    Sub SetUpFpRobotSimSettings()
        Dim BasePMRManDataType As New CellType.NumberCellType
        Dim StepNumDataType As New CellType.NumberCellType
        Dim PerctCellType As New CellType.PercentCellType
        Dim BasePMRValueDataType As New CellType.NumberCellType
        Dim ConcRefusalCellType As New CellType.PercentCellType
        Dim SubstRatioCellType As New CellType.NumberCellType
        Dim RunButtonCellType As New CellType.ButtonCellType
        Dim ConcRefusalMethodCellType As New CellType.ComboBoxCellType
        Dim BasePMRCalcMethodCellType As New CellType.ComboBoxCellType

        ' Each cell type object below is assigned to exactly one cell, except
        ' BasePMRValueDataType, which row 5 uses for both the manual and the inputted-PMR method.
        BasePMRManDataType.DecimalPlaces = 2
        BasePMRManDataType.LeadingZero = CellType.LeadingZero.Yes
        ' The step count is limited to whole numbers from 1 to 15; both graph methods use this
        ' value as their loop bound.
        StepNumDataType.DecimalPlaces = 0
        StepNumDataType.MinimumValue = 1
        StepNumDataType.MaximumValue = 15
        ' Percent cells hold a fraction from 0 to 1 shown with no decimals, so the 0.8 default
        ' appears as 80 percent.
        PerctCellType.MinimumValue = 0
        PerctCellType.MaximumValue = 1
        PerctCellType.DecimalPlaces = 0
        BasePMRValueDataType.DecimalPlaces = 2
        ConcRefusalCellType.MinimumValue = 0
        ConcRefusalCellType.MaximumValue = 1
        ConcRefusalCellType.DecimalPlaces = 0
        SubstRatioCellType.DecimalPlaces = 2
        SubstRatioCellType.MinimumValue = 0
        SubstRatioCellType.MaximumValue = 5
        SubstRatioCellType.LeadingZero = CellType.LeadingZero.Yes
        RunButtonCellType.Text = "Simulate"
        ConcRefusalMethodCellType.Items = New String() {"Bach & Cabrera", "Static Value"}
        ' The item order must match the frmRobotBasePMRCalcType indexes 0 to 3 used further down;
        ' only the first item's unit wording depends on the Metric setting.
        If My.Settings.Metric = True Then
            BasePMRCalcMethodCellType.Items = New String() {"Manual Entry (kgs dm)", "Pred. DMI @ X% of Milk Prod.", "Pred. PMR @ X% of Milk Prod.", "Inputted PMR"}
        Else
            BasePMRCalcMethodCellType.Items = New String() {"Manual Entry (lbs dm)", "Pred. DMI @ X% of Milk Prod.", "Pred. PMR @ X% of Milk Prod.", "Inputted PMR"}
        End If


        ' Headers are hidden so the sheet reads as a form rather than a table.
        fpRobotSimSettings.ActiveSheet.Columns.Count = 4
        fpRobotSimSettings.ActiveSheet.Rows.Count = 10
        fpRobotSimSettings.ActiveSheet.ColumnHeaderVisible = False
        fpRobotSimSettings.ActiveSheet.RowHeaderVisible = False

        fpRobotSimSettings.ActiveSheet.Cells(0, 0).Text = "Simulation Type"
        fpRobotSimSettings.ActiveSheet.Cells(0, 0).Font = New Font(fpRobotSimSettings.ActiveSheet.Cells(0, 0).Font.Name, 7.8F, FontStyle.Bold)
        fpRobotSimSettings.ActiveSheet.Cells(0, 0).VerticalAlignment = CellVerticalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(0, 0).Locked = True
        ' Spanning three columns lets the title cover columns 1 through 3 of the four.
        fpRobotSimSettings.ActiveSheet.Cells(0, 1).ColumnSpan = 3
        fpRobotSimSettings.ActiveSheet.Cells(0, 1).Text = "Base PMR + Conc."
        fpRobotSimSettings.ActiveSheet.Cells(0, 1).Font = fpRobotSimSettings.ActiveSheet.Cells(0, 0).Font
        fpRobotSimSettings.ActiveSheet.Cells(0, 1).VerticalAlignment = CellVerticalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(0, 1).HorizontalAlignment = CellHorizontalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(0, 1).Locked = True

        fpRobotSimSettings.ActiveSheet.Cells(1, 0).Text = "Select Step Size:"
        fpRobotSimSettings.ActiveSheet.Cells(1, 0).VerticalAlignment = CellVerticalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(1, 0).Locked = True
        fpRobotSimSettings.ActiveSheet.Cells(1, 1).ColumnSpan = 2
        fpRobotSimSettings.ActiveSheet.Cells(1, 1).VerticalAlignment = CellVerticalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(1, 1).HorizontalAlignment = CellHorizontalAlignment.Center
        ' The step size uses the two-decimal number type, and its unit label in column 3 follows
        ' the Metric setting.
        fpRobotSimSettings.ActiveSheet.Cells(1, 1).CellType = BasePMRManDataType
        ' Comparing with Nothing treats the setting's default value (zero for a numeric setting)
        ' as unset, so a saved zero step size is replaced by 0.75.
        If My.Settings.frmRobotStepSize <> Nothing Then
            fpRobotSimSettings.ActiveSheet.Cells(1, 1).Value = My.Settings.frmRobotStepSize
        Else
            fpRobotSimSettings.ActiveSheet.Cells(1, 1).Value = 0.75
        End If
        fpRobotSimSettings.ActiveSheet.Cells(1, 1).Locked = False
        If My.Settings.Metric = True Then
            fpRobotSimSettings.ActiveSheet.Cells(1, 3).Text = "Kg DM"
        Else
            fpRobotSimSettings.ActiveSheet.Cells(1, 3).Text = "lbs DM"
        End If

        fpRobotSimSettings.ActiveSheet.Cells(1, 3).VerticalAlignment = CellVerticalAlignment.Bottom
        fpRobotSimSettings.ActiveSheet.Cells(1, 3).Locked = True

        fpRobotSimSettings.ActiveSheet.Cells(2, 0).Text = "Number of Steps:"
        fpRobotSimSettings.ActiveSheet.Cells(2, 0).VerticalAlignment = CellVerticalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(2, 0).Locked = True
        fpRobotSimSettings.ActiveSheet.Cells(2, 1).ColumnSpan = 2
        fpRobotSimSettings.ActiveSheet.Cells(2, 1).VerticalAlignment = CellVerticalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(2, 1).HorizontalAlignment = CellHorizontalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(2, 1).CellType = StepNumDataType
        ' As with the step size, an unset or default step count falls back to 10.
        If My.Settings.frmRobotStepNum <> Nothing Then
            fpRobotSimSettings.ActiveSheet.Cells(2, 1).Value = My.Settings.frmRobotStepNum
        Else
            fpRobotSimSettings.ActiveSheet.Cells(2, 1).Value = 10
        End If
        fpRobotSimSettings.ActiveSheet.Cells(2, 1).Locked = False

        ' Row 4 labels the columns of the assumption rows below it: method in columns 1 and 2,
        ' value in column 3.
        fpRobotSimSettings.ActiveSheet.Cells(4, 0).Text = "Assumptions"
        fpRobotSimSettings.ActiveSheet.Cells(4, 0).Font = New Font(fpRobotSimSettings.ActiveSheet.Cells(0, 0).Font.Name, 7.8F, FontStyle.Bold)
        fpRobotSimSettings.ActiveSheet.Cells(4, 0).VerticalAlignment = CellVerticalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(4, 0).Locked = True
        fpRobotSimSettings.ActiveSheet.Cells(4, 1).ColumnSpan = 2
        fpRobotSimSettings.ActiveSheet.Cells(4, 1).Font = New Font(fpRobotSimSettings.ActiveSheet.Cells(0, 0).Font.Name, 7.8F, FontStyle.Bold)
        fpRobotSimSettings.ActiveSheet.Cells(4, 1).Text = "Calc. Type"
        fpRobotSimSettings.ActiveSheet.Cells(4, 1).VerticalAlignment = CellVerticalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(4, 1).HorizontalAlignment = CellHorizontalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(4, 1).Locked = True
        fpRobotSimSettings.ActiveSheet.Cells(4, 3).Text = "Value"
        fpRobotSimSettings.ActiveSheet.Cells(4, 3).Font = New Font(fpRobotSimSettings.ActiveSheet.Cells(0, 0).Font.Name, 7.8F, FontStyle.Bold)
        fpRobotSimSettings.ActiveSheet.Cells(4, 3).VerticalAlignment = CellVerticalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(4, 3).HorizontalAlignment = CellHorizontalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(4, 3).Locked = True


        fpRobotSimSettings.ActiveSheet.Cells(5, 0).Text = "Base PMR Amount:"
        fpRobotSimSettings.ActiveSheet.Cells(5, 0).VerticalAlignment = CellVerticalAlignment.Bottom
        fpRobotSimSettings.ActiveSheet.Cells(5, 0).Locked = True
        fpRobotSimSettings.ActiveSheet.Cells(5, 1).ColumnSpan = 2
        ' The method combo is editable, and the saved index picks its starting text below.
        fpRobotSimSettings.ActiveSheet.Cells(5, 1).CellType = BasePMRCalcMethodCellType
        fpRobotSimSettings.ActiveSheet.Cells(5, 1).VerticalAlignment = CellVerticalAlignment.Center

        ' The saved index is turned back into item text that matches the combo list for the
        ' current unit system. An index outside 0 to 3 matches no Case, so the cell is left empty.
        If My.Settings.Metric = True Then
            Select Case My.Settings.frmRobotBasePMRCalcType
                Case 0 : fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value = "Manual Entry (kgs dm)"
                Case 1 : fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value = "Pred. DMI @ X% of Milk Prod."
                Case 2 : fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value = "Pred. PMR @ X% of Milk Prod."
                Case 3 : fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value = "Inputted PMR"
            End Select
        Else
            Select Case My.Settings.frmRobotBasePMRCalcType
                Case 0 : fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value = "Manual Entry (lbs dm)"
                Case 1 : fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value = "Pred. DMI @ X% of Milk Prod."
                Case 2 : fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value = "Pred. PMR @ X% of Milk Prod."
                Case 3 : fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value = "Inputted PMR"
            End Select
        End If
        fpRobotSimSettings.ActiveSheet.Cells(5, 1).Locked = False
        fpRobotSimSettings.ActiveSheet.Cells(5, 3).VerticalAlignment = CellVerticalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(5, 3).HorizontalAlignment = CellHorizontalAlignment.Center
        ' The value cell's type follows the chosen method. Index 0 gets a two-decimal amount
        ' defaulting to 20. Index 3 gets the same number type but no value is assigned. Indexes 1
        ' and 2 get a percent cell defaulting to 0.8.
        If My.Settings.frmRobotBasePMRCalcType = 0 Then
            fpRobotSimSettings.ActiveSheet.Cells(5, 3).CellType = BasePMRValueDataType
            If My.Settings.frmRobotBasePMRManualValue <> Nothing Then
                fpRobotSimSettings.ActiveSheet.Cells(5, 3).Value = My.Settings.frmRobotBasePMRManualValue
            Else
                fpRobotSimSettings.ActiveSheet.Cells(5, 3).Value = 20
            End If
        ElseIf My.Settings.frmRobotBasePMRCalcType = 3 Then
            fpRobotSimSettings.ActiveSheet.Cells(5, 3).CellType = BasePMRValueDataType
        Else
            fpRobotSimSettings.ActiveSheet.Cells(5, 3).CellType = PerctCellType
            If My.Settings.frmRobotBasePMRMilkPercentValue <> Nothing Then
                fpRobotSimSettings.ActiveSheet.Cells(5, 3).Value = My.Settings.frmRobotBasePMRMilkPercentValue
            Else
                fpRobotSimSettings.ActiveSheet.Cells(5, 3).Value = 0.8
            End If
        End If
        fpRobotSimSettings.ActiveSheet.Cells(5, 3).Locked = False

        fpRobotSimSettings.ActiveSheet.Cells(6, 0).Text = "Concentrate Refusal"
        fpRobotSimSettings.ActiveSheet.Cells(6, 0).VerticalAlignment = CellVerticalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(6, 0).Locked = True
        fpRobotSimSettings.ActiveSheet.Cells(6, 1).ColumnSpan = 2
        fpRobotSimSettings.ActiveSheet.Cells(6, 1).VerticalAlignment = CellVerticalAlignment.Center
        ' Any saved refusal type other than 0 shows "Static Value".
        fpRobotSimSettings.ActiveSheet.Cells(6, 1).CellType = ConcRefusalMethodCellType
        If My.Settings.frmRobotConcentrateRefusalCalcType = 0 Then
            fpRobotSimSettings.ActiveSheet.Cells(6, 1).Value = "Bach & Cabrera"
        Else
            fpRobotSimSettings.ActiveSheet.Cells(6, 1).Value = "Static Value"
        End If
        fpRobotSimSettings.ActiveSheet.Cells(6, 1).Locked = False
        fpRobotSimSettings.ActiveSheet.Cells(6, 3).VerticalAlignment = CellVerticalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(6, 3).HorizontalAlignment = CellHorizontalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(6, 3).CellType = ConcRefusalCellType
        ' The default refusal value of 0.03 is shown as 3 percent by the percent cell type.
        If My.Settings.frmRobotConcentrateRefusalValue <> Nothing Then
            fpRobotSimSettings.ActiveSheet.Cells(6, 3).Value = My.Settings.frmRobotConcentrateRefusalValue
        Else
            fpRobotSimSettings.ActiveSheet.Cells(6, 3).Value = 0.03
        End If
        ' The refusal value is editable only when the method is not index 0 (Bach & Cabrera).
        ' LockForeColor draws the value in light gray while it is locked.
        If My.Settings.frmRobotConcentrateRefusalCalcType = 0 Then fpRobotSimSettings.ActiveSheet.Cells(6, 3).Locked = True Else fpRobotSimSettings.ActiveSheet.Cells(6, 3).Locked = False
        fpRobotSimSettings.ActiveSheet.Cells(6, 3).LockForeColor = Color.LightGray

        fpRobotSimSettings.ActiveSheet.Cells(7, 0).Text = "PMR Substitution Ratio"
        fpRobotSimSettings.ActiveSheet.Cells(7, 0).VerticalAlignment = CellVerticalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(7, 0).Locked = True
        fpRobotSimSettings.ActiveSheet.Cells(7, 1).ColumnSpan = 2
        ' The substitution method is fixed text and locked. Only the ratio in column 3 can be
        ' edited, within 0 to 5 and defaulting to 0.8.
        fpRobotSimSettings.ActiveSheet.Cells(7, 1).Text = "Static Value"
        fpRobotSimSettings.ActiveSheet.Cells(7, 1).VerticalAlignment = CellVerticalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(7, 1).Locked = True
        fpRobotSimSettings.ActiveSheet.Cells(7, 3).VerticalAlignment = CellVerticalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(7, 3).HorizontalAlignment = CellHorizontalAlignment.Center
        fpRobotSimSettings.ActiveSheet.Cells(7, 3).CellType = SubstRatioCellType
        If My.Settings.frmRobotPMRSubstitutionRatio <> Nothing Then
            fpRobotSimSettings.ActiveSheet.Cells(7, 3).Value = My.Settings.frmRobotPMRSubstitutionRatio
        Else
            fpRobotSimSettings.ActiveSheet.Cells(7, 3).Value = 0.8
        End If
        fpRobotSimSettings.ActiveSheet.Cells(7, 3).Locked = False

        ' The "Simulate" button sits alone in the last row, under the value column.
        fpRobotSimSettings.ActiveSheet.Cells(9, 3).CellType = RunButtonCellType
        fpRobotSimSettings.ActiveSheet.Cells(9, 3).Locked = False


        ' Scroll bars are turned off, and the resize call comes last so it runs after every row,
        ' span and cell type has been set.
        fpRobotSimSettings.VerticalScrollBarPolicy = ScrollBarPolicy.Never
        fpRobotSimSettings.HorizontalScrollBarPolicy = ScrollBarPolicy.Never

        resizeFpRobotSimSettings()

    End Sub

    ''' <summary>
    ''' Draws a stacked bar chart of PMR and concentrate intake for the base case and each step,
    ''' using fpOutputs rows 4 and 3.
    ''' </summary>
    Sub SetupInputGraph()
        ' CInt rounds the step count read from the settings grid; it fixes how many output columns
        ' are charted.
        Dim stepNum As Integer = CInt(fpRobotSimSettings.ActiveSheet.Cells(2, 1).Value)
        Dim i As Integer
        Dim s As C1.Win.C1Chart.ChartDataSeries

        c1ChartEstimatedIntakes.ChartGroups(0).ChartType = C1.Win.C1Chart.Chart2DTypeEnum.Bar
        c1ChartEstimatedIntakes.ChartGroups(0).ChartData.SeriesList.Clear()
        c1ChartEstimatedIntakes.ChartArea.AxisX.Text = "Step"
        If My.Settings.Metric = True Then c1ChartEstimatedIntakes.ChartArea.AxisY.Text = "Intake (Kg/D)" Else c1ChartEstimatedIntakes.ChartArea.AxisY.Text = "Intake (lb/D)"
        c1ChartEstimatedIntakes.ChartArea.AxisY.Min = 0

        ' The x labels are "Base" followed by 1 to stepNum, giving stepNum + 1 categories; for
        ' example, 10 steps give 11 labels.
        Dim xList As New List(Of String)
        xList.Add("Base")
        For i = 1 To stepNum
            xList.Add(CStr(i))
        Next

        ' Loop index i reads column i + 1, so column 1 holds the base value; with 10 steps,
        ' columns 1 to 11 are read. Empty cells convert to 0 through CSng.
        Dim PMRList As New List(Of Single)
        For i = 0 To stepNum
            PMRList.Add(CSng(fpOutputs.ActiveSheet.Cells(4, i + 1).Value))
        Next
        Dim ConcentrateList As New List(Of Single)
        For i = 0 To stepNum
            ConcentrateList.Add(CSng(fpOutputs.ActiveSheet.Cells(3, i + 1).Value))
        Next

        ' Only the PMR series receives the string x labels; the concentrate series below uses
        ' AutoEnumerate instead of copying them.
        s = c1ChartEstimatedIntakes.ChartGroups(0).ChartData.SeriesList.AddNewSeries()
        s.Label = "PMR"
        s.LineStyle.Color = Color.Orange
        s.X.CopyDataIn(xList.ToArray())
        s.Y.CopyDataIn(PMRList.ToArray())

        Dim t As C1.Win.C1Chart.ChartDataSeries
        t = c1ChartEstimatedIntakes.ChartGroups(0).ChartData.SeriesList.AddNewSeries()
        t.Label = "Concentrate"
        t.LineStyle.Color = Color.Gray
        t.AutoEnumerate = True
        t.Y.CopyDataIn(ConcentrateList.ToArray())

        ' Stacking makes each bar's height equal PMR plus concentrate for that step.
        c1ChartEstimatedIntakes.ChartGroups(0).Stacked = True
        c1ChartEstimatedIntakes.Legend.Visible = True
        c1ChartEstimatedIntakes.ChartArea.AxisX.TickMinor = C1.Win.C1Chart.TickMarksEnum.None

    End Sub

    ''' <summary>
    ''' Fills the output selector with fpOutputs row labels from row 8 down, so selector index k
    ''' stands for row k + 8. Setting SelectedIndex to 0 requires fpOutputs to have at least nine
    ''' rows.
    ''' </summary>
    Private Sub SetupCboGraphOutput()

        cboGraphOutput.Items.Clear()

        For i = 8 To fpOutputs.ActiveSheet.RowCount - 1
            cboGraphOutput.Items.Add(fpOutputs.ActiveSheet.Rows(i).Label)
        Next

        cboGraphOutput.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Charts one fpOutputs row, chosen in cboGraphOutput, across the base case and each step as a
    ''' single bar series.
    ''' </summary>
    Private Sub SetupOutputGraph()
        Dim stepNum As Integer = CInt(fpRobotSimSettings.ActiveSheet.Cells(2, 1).Value)
        Dim i As Integer
        Dim s As C1.Win.C1Chart.ChartDataSeries

        C1ChartOutput.ChartGroups(0).ChartType = C1.Win.C1Chart.Chart2DTypeEnum.Bar
        C1ChartOutput.ChartGroups(0).ChartData.SeriesList.Clear()
        C1ChartOutput.ChartArea.AxisX.Text = "Step"

        Dim xList As New List(Of String)
        xList.Add("Base")
        For i = 1 To stepNum
            xList.Add(CStr(i))
        Next
        ' The y-axis title is the selected row label; for example, index 2 reads row 10.
        C1ChartOutput.ChartArea.AxisY.Text = cboGraphOutput.Text
        Dim chartList As New List(Of Single)
        ' Columns 1 through stepNum + 1 match the "Base" label plus one label per step.
        For i = 1 To stepNum + 1
            chartList.Add(CSng(fpOutputs.ActiveSheet.Cells(cboGraphOutput.SelectedIndex + 8, i).Value))
        Next

        s = C1ChartOutput.ChartGroups(0).ChartData.SeriesList.AddNewSeries()
        s.AutoEnumerate = True
        s.LineStyle.Color = Color.Orange
        s.X.CopyDataIn(xList.ToArray())
        s.Y.CopyDataIn(chartList.ToArray())
        C1ChartOutput.ChartArea.AxisX.TickMinor = C1.Win.C1Chart.TickMarksEnum.None

    End Sub

    ''' <summary>
    ''' Reports whether the counted recipe rows reach the number of rows that fit in fpRecipe, as
    ''' given by AppearanceFunctions.NumRowsToFit.
    ''' </summary>
    Public Function RecipeVerticalScrollBarPresent() As Boolean
        Dim NumVisibleRows As Integer = AppearanceFunctions.NumRowsToFit(fpRecipe)
        Dim NumVisibleOtherRows As Integer
        Dim i As Integer

        ' Rows are counted up to and including the first row tagged "Last Row"; if that tag is on
        ' row 4, five rows are counted. With no tag, every row counts. Both branches add one, and
        ' the only difference is that the tagged row ends the count.
        If fpRecipe.ActiveSheet.Rows.Count > 0 Then
            NumVisibleOtherRows = 0
            For i = 0 To fpRecipe.ActiveSheet.Rows.Count - 1
                If Trim(CStr(fpRecipe.ActiveSheet.Rows(i).Tag)) <> "Last Row" Then
                    NumVisibleOtherRows = NumVisibleOtherRows + 1
                Else
                    NumVisibleOtherRows = NumVisibleOtherRows + 1
                    Exit For
                End If
            Next
        End If


        ' On an empty sheet the count stays at its initial zero, so the result is True only when
        ' NumRowsToFit returns zero or less.
        If NumVisibleOtherRows >= NumVisibleRows Then
            RecipeVerticalScrollBarPresent = True
        Else
            RecipeVerticalScrollBarPresent = False
        End If


    End Function

End Class
