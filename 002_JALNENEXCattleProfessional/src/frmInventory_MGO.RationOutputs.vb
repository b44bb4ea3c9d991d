Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmInventory_MGO
    Inherits System.Windows.Forms.Form

#Region "Tab Control"
#End Region

    ''' <summary>
    ''' Both bounds are inclusive: with MinVal 5 and MaxVal 10, the values 5 and 10 both return True
    ''' and 10.1 returns False. If MinVal is greater than MaxVal, no value can pass.
    ''' </summary>
    Public Function ValueInGreen(Value As Single, MinVal As Single, MaxVal As Single) As Boolean
        'returns true if the value passed falls within the Green range
        If Value >= MinVal And Value <= MaxVal Then
            ValueInGreen = True
        Else
            ValueInGreen = False
        End If
    End Function
    ''' <summary>
    ''' This is the same inclusive test as ValueInGreen, run against the safe bounds. The two checks
    ''' are separate, so a value inside both ranges returns True from both functions.
    ''' </summary>
    Public Function ValueInYellow(Value As Single, SafeMinVal As Single, SafeMaxVal As Single) As Boolean
        'returns true if the value passed falls within the Yellow range
        If Value >= SafeMinVal And Value <= SafeMaxVal Then
            ValueInYellow = True
        Else
            ValueInYellow = False
        End If
    End Function

#Region "Color Functions"

    ''' <summary>
    ''' Widens the row header and the first two columns of the first sheet by a quarter. It then
    ''' pads the grid with locked blank rows and stretches the columns to fill the control.
    ''' </summary>
    Public Sub Format_Results_RationOutputs()
        Dim sht As FarPoint.Win.Spread.SheetView

        sht = fpOptROs.Sheets(0)

        ' The factor applies to the header's preferred width, so a preferred width of 80 becomes
        ' 100.
        sht.RowHeader.Columns(0).Width = 1.25 * sht.RowHeader.Columns(0).GetPreferredWidth

        'first columns are a little wider
        sht.Columns(0).Width = 1.25 * GetColWidth(fpOptROs, 0, 0)
        sht.Columns(1).Width = 1.25 * GetColWidth(fpOptROs, 1, 0)

        Call SetUp_Results_RationOutputs_Excess_Rows()
        ExtendAllColumns(fpOptROs, 0, Nothing, True, True)

        ExtendColumn(fpOptROs, 999, 0, False)

        sht = Nothing
    End Sub

#End Region

#Region "Excess Rows"

    ''' <summary>
    ''' Counts the leading rows whose first cell holds text, then grows the sheet to NumRowsToFit
    ''' rows. For example, if rows 0 to 4 have text and row 5 is blank, five rows are used. If
    ''' NumRowsToFit returns 20, the count becomes 20 and rows 5 to 19 are blanked and locked. When
    ''' the used rows already reach the fill count, the row count is left as it is.
    ''' </summary>
    Public Sub SetUp_Results_RationOutputs_Excess_Rows()
        Dim i As Integer
        Dim NumRowsToFill As Integer
        Dim NumRowsUsed As Integer

        NumRowsToFill = NumRowsToFit(fpOptROs)


        'count how many rows are filled in with something useful
        If fpOptROs.ActiveSheet.Rows.Count > 0 Then
            NumRowsUsed = 0
            For i = 0 To fpOptROs.ActiveSheet.Rows.Count - 1
                ' The text is trimmed first, so a cell holding only spaces also ends the count.
                If Trim(fpOptROs.ActiveSheet.Cells(i, 0).Text) = "" Then Exit For  'assume the first blank cell stops the data

                NumRowsUsed = NumRowsUsed + 1
            Next i
            If NumRowsUsed < NumRowsToFill Then
                'add excess rows
                fpOptROs.ActiveSheet.Rows.Count = NumRowsToFill
                For i = NumRowsUsed To NumRowsToFill - 1
                    SetUp_Results_RationOutputs_Blank_Row(i)
                Next i

                ' The vertical scroll bar is forced on whenever padding rows were added. It is
                ' only shown as needed when the real data fills the visible rows.
                fpOptROs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
            Else
                fpOptROs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            End If
        Else
            ' An empty sheet gets nothing but blank rows.
            fpOptROs.ActiveSheet.Rows.Count = NumRowsToFill
            For i = 0 To NumRowsToFill - 1
                SetUp_Results_RationOutputs_Blank_Row(i)
            Next i

            fpOptROs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        End If

    End Sub
    ''' <summary>
    ''' Empties only columns 0 and 1 of row x and locks the whole row. Any other columns keep their
    ''' content.
    ''' </summary>
    Public Sub SetUp_Results_RationOutputs_Blank_Row(ByVal x As Integer)
        Dim sht As FarPoint.Win.Spread.SheetView

        sht = fpOptROs.ActiveSheet

        If sht.Rows.Count - 1 < x Then
            sht.Rows.Count = x - 1
        End If

        sht.Cells(x, 0).Text = ""
        sht.Cells(x, 1).Text = ""

        sht.Rows(x).Locked = True

        sht = Nothing
    End Sub
#End Region

#Region "Inventory Outputs Print Preview"

    ''' <summary>
    ''' Formats the group grid, then the ration grid, then the ration output grid.
    ''' </summary>
    Public Sub Format_Results()
        Format_Results_Groups()
        Format_Results_Rations()
        Format_Results_RationOutputs()

    End Sub
    ''' <summary>
    ''' Does nothing until a result location is set. The original cattle are added first and the
    ''' optimized cattle second. This order matters because the report names index 0 "Original" and
    ''' index 1 "Optimized".
    ''' </summary>
    Private Sub btnPrintResults_Click(sender As Object, e As EventArgs) Handles btnPrintResults.Click
        Dim groups As List(Of clsCattle)

        If Results_Location = "" Then Return
        'get the data we need: two cow groups
        groups = New List(Of clsCattle)
        groups.Add(New clsCattle(MGO.Get_inv_OrgCattle(Results_Location, Results_Name), "N/A", True))
        groups.Add(New clsCattle(MGO.Get_inv_OptCattle(Results_Location, Results_Name), "N/A", True))

        Me.Create_MGO_Results_Report(groups, DM_FeedBasis)


    End Sub
    ''' <summary>
    ''' Clears DocResults and sets its margins and a page header. It then places the ration table
    ''' and the results table side by side, generates the document and shows it in the preview
    ''' dialog. The names of the first two passed groups are overwritten, so the caller's objects
    ''' change.
    ''' </summary>
    Public Sub Create_MGO_Results_Report(MGO_Groups As List(Of clsCattle), DMBasis As Boolean)
        Dim SimplestGroupID As String
        Dim XPos As Single 'xpos of where we are in printing
        Dim YPos As Single
        Dim PageHead As C1.C1Preview.RenderTable
        Dim RationsTable As C1.C1Preview.RenderTable
        Dim ResultsTable As C1.C1Preview.RenderTable

        If IsNothing(MGO_Groups) Then Return
        If MGO_Groups.Count = 0 Then Return
        If MGO_Groups.Count = 0 Then Return

        ' The ID shown in the header and the dialog title comes from the first group only.
        SimplestGroupID = GetSimplestGroupID(MGO_Groups(0))

        MGO_Groups(0).Name = RM.GetString("Original")
        MGO_Groups(1).Name = RM.GetString("Optimized")

        With DocResults
            .Clear()
            ' The top, left and right margins are 2 inches and the bottom margin is 1 inch.
            .PageLayout.PageSettings.TopMargin = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Inch)
            .PageLayout.PageSettings.BottomMargin = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Inch)
            .PageLayout.PageSettings.LeftMargin = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Inch)
            .PageLayout.PageSettings.RightMargin = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Inch)

            'this is the same for every page
            PageHead = New C1.C1Preview.RenderTable

            'Farm Name and date (2 rows)
            PageHead.Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            ' The title cell spans all three header columns.
            PageHead.Cells(0, 0).SpanCols = 3
            PageHead.Cells(0, 0).Style.Font = New Font(PageHead.Style.Font.Name, PageHead.Style.Font.Size, FontStyle.Bold)
            PageHead.Cells(0, 0).Text = RM.GetString("Multi-Group Optimizer Group Results Report") & " (" & SimplestGroupID & ")"
            ' When a farm name is set, row 1 shows the name on the left and the date on the right.
            ' With no name, the date alone is centred across three columns.
            If Farm.Name <> "" Then
                PageHead.Cells(1, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Near
                PageHead.Cells(1, 0).Style.Font = New Font(PageHead.Style.Font.Name, PageHead.Style.Font.Size, FontStyle.Bold)
                PageHead.Cells(1, 0).Text = Farm.Name

                PageHead.Cells(1, 2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Far
                PageHead.Cells(1, 2).Style.Font = New Font(PageHead.Style.Font.Name, PageHead.Style.Font.Size, FontStyle.Bold)
                PageHead.Cells(1, 2).Text = Format(Now(), "Short Date")
            Else
                PageHead.Cells(1, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                PageHead.Cells(1, 0).SpanCols = 3
                PageHead.Cells(1, 0).Style.Font = New Font(PageHead.Style.Font.Name, PageHead.Style.Font.Size, FontStyle.Bold)
                PageHead.Cells(1, 0).Text = Format(Now(), "Short Date")
            End If

            PageHead.Rows(0).Height = New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Inch)
            PageHead.Rows(1).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
            .PageLayout.PageHeader = PageHead

            ' These are inch positions. The ration table starts 0.75 in from the left and 3.5 in
            ' down.
            XPos = 0.75
            YPos = 3.5

            RationsTable = New C1.C1Preview.RenderTable
            ResultsTable = New C1.C1Preview.RenderTable

            ' The tables created just above are replaced by the ones these module functions
            ' return.
            RationsTable = mod_ReportsCode.Ration_Shot_Rations(DocInvOutputs, DMBasis, MGO_Groups)
            ResultsTable = mod_ReportsCode.Ration_Shot_Results(DocInvOutputs, MGO_Groups)

            RationsTable.X = New C1.C1Preview.Unit(XPos, C1.C1Preview.UnitTypeEnum.Inch)
            RationsTable.Y = New C1.C1Preview.Unit(YPos, C1.C1Preview.UnitTypeEnum.Inch)

            ' The ration table's width is taken as a percentage of the printable width, and 0.5 in
            ' is added as a gap. For example, an 8.5 in page with 2 in side margins leaves 4.5 in.
            ' A width of 40 then gives 1.8 + 0.5, so XPos becomes 0.75 + 2.3 = 3.05.
            XPos = XPos + (RationsTable.Width.Value / 100 * (.PageLayout.PageSettings.Width.Value - .PageLayout.PageSettings.LeftMargin.Value - .PageLayout.PageSettings.RightMargin.Value) + 0.5) 'the width is a percentage of the width between the margins, all in inches here

            ResultsTable.X = New C1.C1Preview.Unit(XPos, C1.C1Preview.UnitTypeEnum.Inch)
            ResultsTable.Y = New C1.C1Preview.Unit(YPos, C1.C1Preview.UnitTypeEnum.Inch)

            .Body.Children.Add(RationsTable)
            .Body.Children.Add(ResultsTable)

            'Display the Inventory Output Report Preview

            ppdResults.StartPosition = FormStartPosition.CenterScreen
            ' The preview takes 85% of the main form's client width and 90% of its height. A 1600
            ' by 900 client area gives 1360 by 810.
            ppdResults.Size = New System.Drawing.Size(0.85 * MainForm.ClientSize.Width, 0.9 * MainForm.ClientSize.Height)

            ppdResults.Text = RM.GetString("Multi-Group Optimizer Group Results Report") & " (" & SimplestGroupID & ")"

            ' If generation fails, the message is shown and the preview dialog is never opened.
            Try
                .Generate()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                Exit Sub
            End Try
            ppdResults.ShowDialog()

        End With

    End Sub

#End Region

#Region "Tab Control"

    ''' <summary>
    ''' Rebuilds the tab being entered each time the selection changes. Index 4, the results tab,
    ''' triggers no work.
    ''' </summary>
    Private Sub tabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMain.SelectedIndexChanged
        Select Case tabMain.SelectedIndex
            Case 0
                'recipes tab
                Call Format_Recipes()
            Case 1
                Call SetUp_InventoryInputs()
            Case 2
                Call SetUp_Rations()
                ' The optimizer inputs are checked only after the rations grid has been set up.
                Call Check_Optimizer_Inputs()
            Case 3
                Call SetUp_InventoryOutputs()
            Case 4
                'results tab selected
        End Select
    End Sub

#End Region

#Region "Form Behavior"

    ''' <summary>
    ''' Reapplies layout to every tab's grids. It runs after the form is shown and after every
    ''' resize, so padding rows and column widths follow the current size.
    ''' </summary>
    Public Sub Format_Screen()
        Call Format_Recipes()
        Call Format_InventoryInputs()
        Call ExtendColumn(fpRations, 999, 0, False)
        Call SetUp_Rations_Excess_Rows()
        Call Format_InventoryOutputs()
        Call Format_Results()

    End Sub

    ''' <summary>
    ''' Restores the saved size and location. It then takes the fifth tab out of the control,
    ''' keeping it in Results_Tab. The count check means removal happens only when exactly five tabs
    ''' exist.
    ''' </summary>
    Private Sub frmMultiGroupOptimizer_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.Size = My.Settings.MultiGroupOpt_Screen_Size
        Me.Location = My.Settings.MultiGroupOpt_Screen_Location

        'remove the tab for results
        If tabMain.TabPages.Count = 5 Then
            'remember the results tab for use in setting up results
            Results_Tab = tabMain.TabPages.Item(4)
            'hides the tab from view
            tabMain.TabPages.RemoveAt(4)
        End If

        Call Format_Recipes()
        ' Format_Screen calls Format_Recipes again, so the recipes grid is formatted twice on
        ' first show.
        Call Format_Screen()


    End Sub

    Private Sub frmMultiGroupOptimizer_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Call Format_Screen()
    End Sub

    Private Sub frmMultiGroupOptimizer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'save last position
        My.Settings.MultiGroupOpt_Screen_Location = If(Me.WindowState = FormWindowState.Normal, Me.Location, Me.RestoreBounds.Location)
        My.Settings.MultiGroupOpt_Screen_Size = If(Me.WindowState = FormWindowState.Normal, Me.Size, Me.RestoreBounds.Size)
        ' Only the window state is saved alongside the bounds. Shown reads back size and location
        ' but not this state.
        My.Settings.MultiGroupOpt_Window_State = Me.WindowState
        My.Settings.Save()

    End Sub

    Private Sub frmMultiGroupOptimizer_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Clears the shared form reference once the form has closed.
        Inventory_MGO = Nothing
    End Sub

#End Region

End Class
