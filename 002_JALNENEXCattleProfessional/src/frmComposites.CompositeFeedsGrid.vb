' Builds the ingredient grid for a composite on the composites form, with one row per ingredient,
' then a blank row, then a totals row. Each ingredient row shows its dry-matter and as-fed
' quantities, its percentages and its working price. SetUp_Comp_Feeds_Grid drives the work: it
' resets the four running totals held in the class fields, fills the sheet, and then calls
' Layout_Bottom_Buttons and SetUp_CompFeeds_Excess_Rows. Those two position the buttons and pad
' the sheet with locked empty rows. The padding step finds the end of the data by looking for the
' row tagged "Total".
Imports System.Windows.Forms

Imports System.Text
Imports system.Drawing
Imports System.Drawing.Drawing2D
Imports FarPoint.Win
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Imports System.Drawing.Printing

Partial Public Class frmComposites
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running sum of the dry-matter quantities shown in column 1. It is reset to zero at the start
    ''' of every grid setup and written to the totals row.
    ''' </summary>
    Dim TotalQty_DM As Single
    ''' <summary>
    ''' Running sum of the as-fed quantities shown in column 2. It is reset and written to the
    ''' totals row in the same way.
    ''' </summary>
    Dim TotalQty_AF As Single
    ''' <summary>
    ''' Running sums of the per-ingredient DM and AF percentages from the composite, shown in
    ''' columns 3 and 4 of the totals row.
    ''' </summary>
    Dim TotalDM As Single
    Dim TotalAF As Single

#Region " View Feed Information "

    ''' <summary>
    ''' Resolves the feed ID from the name, source, source ID and mill ID through GetFeedID, then
    ''' hands it to the overload that takes an ID and a location.
    ''' </summary>
    Overloads Sub ViewFeedInfo(ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, ByVal FeedLocation As String)

        Dim FeedID As String = GetFeedID(Name, Source, SourceID, Mill_ID)
        ViewFeedInfo(FeedID, FeedLocation)

    End Sub

#End Region

    '***************************************************************************

    Public Sub SetUp_Comp_Feeds_Grid(ByVal Comp As clsComposite)

        ' RowIndex starts at -1 so that the first increment in the ingredient loop targets row 0.
        Dim RowIndex As Integer = -1
        Dim IsComposite As Boolean
        Dim WorkingPrice As Single

        Dim FD As clsFeed = Nothing
        Dim CP As clsComposite = Nothing
        Dim compDM As Single
        Dim compAF As Single

        Dim Qty(6) As Single

        Dim IndWorkingPrice As Boolean

        Dim FeedName As String

        ' Raised while the grid is rebuilt and lowered only at the end of the fully populated
        ' path.
        SettingUp = True

        fpCompFeeds.Enabled = True

        Dim CompName As String

        TotalQty_DM = 0
        TotalQty_AF = 0
        TotalDM = 0
        TotalAF = 0

        ' CompName is the unit prefix for the quantity column headers: kg when the Metric setting
        ' is on, lbs otherwise.
        If My.Settings.Metric = True Then CompName = RM.GetString("kg") & " " Else CompName = RM.GetString("lbs") & " "

        fpCompFeeds.BackColor = Color.White

        Dim NewFont As Drawing.Font
        NewFont = New Drawing.Font(My.Settings.ProgramFont.Name, 8)
        fpCompFeeds.Font = NewFont
        fpCompFeeds.FocusRenderer = noFocus

        With fpCompFeeds
            .Sheets.Count = 1
        End With

        With fpCompFeeds.ActiveSheet

            .ColumnHeader.DefaultStyle.Renderer = ecr
            .ColumnHeader.Visible = True
            .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke

            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            ' The six columns are feed, DM quantity, AF quantity, DM %, AF % and price. All are
            ' filled, but only one basis pair is made visible further down.
            .Columns.Count = 6

            .Columns(0).Label = RM.GetString("Feed")
            .Columns(1).Label = CompName & "(" & RM.GetString("DM") & ")"
            .Columns(2).Label = CompName & "(" & RM.GetString("AF") & ")"
            .Columns(3).Label = RM.GetString("DM") & " " & RM.GetString("(%)")
            .Columns(4).Label = RM.GetString("AF") & " " & RM.GetString("(%)")
            If My.Settings.Metric Then
                .Columns(5).Label = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & RM.GetString("/MT") & ")"
            Else
                .Columns(5).Label = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & RM.GetString("/Ton") & ")"
            End If

            If Comp IsNot Nothing Then
                .Rows.Count = 0
                ' For example, a composite with 4 ingredients gets 4 - 1 + 3 = 6 rows: rows 0 to 3
                ' for ingredients, row 4 blank and row 5 for totals.
                .Rows.Count = Comp.Feeds.Count - 1 + 3 ' accommodate the total row and blank row before it
            Else
                .Rows.Count = 0
            End If

            If Comp IsNot Nothing Then

                IndWorkingPrice = Comp.IndependentWorkingPrice

                If Comp.Feeds.Count > 0 Then

                    ' Ingredient detail is shown only when the composite is not password protected
                    ' and formula display is on. Otherwise a locked label is placed over the grid.
                    If PwdProtected = False And Display_Formula Then
                        fpCompFeeds.Visible = True
                        lblCompLocked.Visible = False

                        For I As Integer = 0 To Comp.Feeds.Count - 1
                            ' An entry that is not a clsFeed is cast to clsComposite. Either kind
                            ' supplies the working price, DM and ID used below.
                            If TypeOf Comp.Feeds(i) Is clsFeed Then
                                FD = Comp.Feeds(i)
                                IsComposite = False
                                WorkingPrice = CType(Comp.Feeds(i), clsFeed).WorkingPrice
                                FeedName = FD.ID
                            Else
                                CP = Comp.Feeds(i)
                                IsComposite = True
                                WorkingPrice = CType(Comp.Feeds(i), clsComposite).WorkingPrice
                                FeedName = CP.ID
                            End If

                            RowIndex = RowIndex + 1

                            ' The AF quantity is the ingredient's AF share of Design_AFamt, and
                            ' the DM quantity applies the ingredient's own DM %. For example,
                            ' AFper 25 with Design_AFamt 1000 gives 250 AF, and a DM of 88 gives
                            ' 250 × 0.88 = 220 DM.
                            compAF = (Comp.AFper(i) / 100) * Design_AFamt
                            TotalQty_AF += compAF
                            If IsComposite = False Then
                                compDM = (compAF) * (FD.DM / 100)
                            Else
                                compDM = (compAF) * (CP.DM / 100)
                            End If
                            TotalQty_DM += compDM
                            TotalDM += Comp.DMper(i)
                            TotalAF += Comp.AFper(i)

                            ' Column 0 shows the simplified ID, while the full FeedName is stored
                            ' in the row Tag so the row can be matched back to its ingredient.
                            .Cells(RowIndex, 0).Text = JALNENEX.Cattle.Professional.GetSimplestFeedID(FeedName)
                            .Cells(RowIndex, 0).Locked = True
                            .Cells(RowIndex, 1).CellType = Decimal4Cell
                            .Cells(RowIndex, 1).Value = compDM
                            .Cells(RowIndex, 2).CellType = Decimal4Cell
                            .Cells(RowIndex, 2).Value = compAF
                            .Cells(RowIndex, 3).CellType = Decimal2Cell
                            .Cells(RowIndex, 3).Value = Comp.DMper(i)
                            .Cells(RowIndex, 3).Locked = True
                            .Cells(RowIndex, 4).CellType = Decimal2Cell
                            .Cells(RowIndex, 4).Value = Comp.AFper(i)
                            .Cells(RowIndex, 4).Locked = True
                            .Cells(RowIndex, 5).CellType = Decimal2Cell
                            .Cells(RowIndex, 5).Value = mod_ConversionFunctions.DisplayPerTon(WorkingPrice)
                            .Cells(RowIndex, 5).Locked = True
                            .Rows(RowIndex).Tag = FeedName

                        Next i

                        ' Blank separator row: every cell is empty and locked, and its tag is ""
                        ' so the padding step counts it as data.
                        RowIndex = RowIndex + 1
                        .Cells(RowIndex, 0).Text = ""
                        .Cells(RowIndex, 0).Locked = True
                        .Cells(RowIndex, 1).Text = ""
                        .Cells(RowIndex, 1).Locked = True
                        .Cells(RowIndex, 2).Text = ""
                        .Cells(RowIndex, 2).Locked = True
                        .Cells(RowIndex, 3).Text = ""
                        .Cells(RowIndex, 3).Locked = True
                        .Cells(RowIndex, 4).Text = ""
                        .Cells(RowIndex, 4).Locked = True
                        .Cells(RowIndex, 5).Text = ""
                        .Cells(RowIndex, 5).Locked = True
                        .Rows(RowIndex).Tag = ""

                        ' The totals row uses three decimals for quantities, compared with four
                        ' for ingredient rows.
                        RowIndex = RowIndex + 1

                        .Cells(RowIndex, 0).Value = RM.GetString("Total")
                        .Cells(RowIndex, 1).CellType = Decimal3Cell
                        .Cells(RowIndex, 1).Value = TotalQty_DM
                        .Cells(RowIndex, 2).CellType = Decimal3Cell
                        .Cells(RowIndex, 2).Value = TotalQty_AF
                        .Cells(RowIndex, 3).CellType = Decimal2Cell
                        .Cells(RowIndex, 3).Value = TotalDM
                        .Cells(RowIndex, 4).CellType = Decimal2Cell
                        .Cells(RowIndex, 4).Value = TotalAF
                        .Cells(RowIndex, 5).CellType = Decimal2Cell
                        .Cells(RowIndex, 5).Value = mod_ConversionFunctions.DisplayPerTon(Comp.WorkingPrice)
                        ' Total_Price_Row keeps the index of the totals row for other code in the
                        ' class.
                        Total_Price_Row = RowIndex
                        ' The total price turns dark green when the composite carries an
                        ' independent working price, and stays black otherwise.
                        If IndWorkingPrice = True Then
                            .Cells(RowIndex, 5).ForeColor = Color.DarkGreen
                        Else
                            .Cells(RowIndex, 5).ForeColor = Color.Black
                        End If

                        .Rows(RowIndex).Tag = "Total"

                        .Rows(RowIndex - 1).Locked = True
                        .Rows(RowIndex).Locked = True

                        fpCompFeeds.Sheets(0).Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left
                        For c As Integer = 1 To 5
                            fpCompFeeds.Sheets(0).Columns(c).HorizontalAlignment = CellHorizontalAlignment.Center
                            ' Each numeric column gets 5% extra width over the grid's preferred
                            ' width for its contents.
                            fpCompFeeds.Sheets(0).Columns(c).Width = 1.05 * fpCompFeeds.Sheets(0).Columns(c).GetPreferredWidth
                        Next c

                        fpCompFeeds.Sheets(0).Columns(1).Locked = True
                        fpCompFeeds.Sheets(0).Columns(2).Locked = True

                        ' Composites_DMBasis chooses whether the DM pair or the AF pair of
                        ' quantity and percent columns is visible. Both pairs stay filled either
                        ' way.
                        If My.Settings.Composites_DMBasis Then
                            .Columns(1).Visible = True
                            .Columns(2).Visible = False
                            .Columns(3).Visible = True
                            .Columns(4).Visible = False
                        Else
                            .Columns(1).Visible = False
                            .Columns(2).Visible = True
                            .Columns(3).Visible = False
                            .Columns(4).Visible = True
                        End If

                        btnAdjustAmounts.Text = RM.GetString("Set Amounts")
                        btnAdjustAmounts.Visible = True
                        btnRemoveFeeds_and_Cancel.Text = RM.GetString("Remove Feeds")
                        btnRemoveFeeds_and_Cancel.Visible = True
                        cboCompFeeds.Enabled = True
                        btnCreateComposite.Enabled = True
                        btnDeleteComposite.Enabled = True
                        fpCompFeeds.Enabled = True
                        nudAFAmt.Enabled = True
                        cboBasis.Enabled = True

                        AppearanceFunctions.ExtendAllColumns(fpCompFeeds, 0, Nothing, True, True)
                        fpCompFeeds.HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded

                    Else
                        fpCompFeeds.Visible = False
                        ' Centres the label over the grid. For example, a grid 400 high with a
                        ' label 30 high puts the label top at 185. The Double result of / is
                        ' rounded when it is stored in the Integer.
                        Dim z1 As Integer = (fpCompFeeds.Height - lblCompLocked.Height) / 2
                        Dim z2 As Integer = (fpCompFeeds.Width - lblCompLocked.Width) / 2
                        lblCompLocked.Top = z1
                        lblCompLocked.Left = z2
                        Application.DoEvents()      ' paint form if required, then continue
                        lblCompLocked.Visible = True
                        lblCompLocked.BringToFront()
                        fpCompFeeds.Visible = True
                        ' The grid stays visible but disabled under the label, the edit buttons
                        ' are hidden, and control carries on past the With block to the button
                        ' layout and padding.
                        fpCompFeeds.Enabled = False
                        btnAdjustAmounts.Visible = False
                        btnRemoveFeeds_and_Cancel.Visible = False
                    End If

                Else
                    ' A composite with no ingredients gets one locked row and padding, and the
                    ' method exits before the button layout and price controls are touched.
                    fpCompFeeds.Visible = True
                    lblCompLocked.Visible = False
                    fpCompFeeds.Visible = True
                    btnAdjustAmounts.Visible = False
                    btnRemoveFeeds_and_Cancel.Visible = False
                    .Rows.Count = 1
                    .Rows(0).Locked = True
                    SetUp_CompFeeds_Excess_Rows()
                    Exit Sub
                End If

            Else
                ' With no composite at all, the grid gets the same single locked row. It also
                ' hides the row header and applies the basis column visibility before exiting.
                fpCompFeeds.Visible = True
                lblCompLocked.Visible = False
                fpCompFeeds.Visible = True
                btnAdjustAmounts.Visible = False
                btnRemoveFeeds_and_Cancel.Visible = False
                .Rows.Count = 1
                .Rows(0).Locked = True
                .RowHeader.Visible = False
                If My.Settings.Composites_DMBasis = True Then
                    .Columns(1).Visible = True
                    .Columns(2).Visible = False
                    .Columns(3).Visible = True
                    .Columns(4).Visible = False
                Else
                    .Columns(1).Visible = False
                    .Columns(2).Visible = True
                    .Columns(3).Visible = False
                    .Columns(4).Visible = True
                End If
                AppearanceFunctions.ExtendAllColumns(fpCompFeeds, 0, Nothing, True, True)
                SetUp_CompFeeds_Excess_Rows()
                fpCompFeeds.HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded
                Exit Sub

            End If

        End With

        ' Reached only by the populated path and the locked-label path.
        Layout_Bottom_Buttons()

        AppearanceFunctions.ExtendAllColumns(fpCompFeeds, 0, Nothing, True, True)

        SetUp_CompFeeds_Excess_Rows()
        AppearanceFunctions.ExtendColumn(fpCompFeeds, 999, 0, False)
        ' Shows the composite's working price in the per-ton display units, matching column 5.
        nudPrice.Value = mod_ConversionFunctions.DisplayPerTon(Comp.WorkingPrice)

        ' The check box is the inverse of IndependentWorkingPrice. The price box can be edited
        ' only when the composite has its own independent working price.
        If Comp.IndependentWorkingPrice Then
            chkIndWorkingPrice.Checked = False
            nudPrice.Enabled = True
        Else
            chkIndWorkingPrice.Checked = True
            nudPrice.Enabled = False
        End If

        SettingUp = False

    End Sub

    ''' <summary>
    ''' Centres the adjust button alone when the remove button is hidden. Otherwise it spreads both
    ''' buttons with three equal gaps.
    ''' </summary>
    Sub Layout_Bottom_Buttons()

        If btnRemoveFeeds_and_Cancel.Visible = False Then
            btnAdjustAmounts.Left = (panButtons.Width - btnAdjustAmounts.Width) / 2
        Else
            ' For example, a panel 300 wide with buttons 100 and 80 wide gives d1 = 40, placing
            ' the buttons at 40 and 180 and leaving 40 on the right.
            Dim d1 As Integer = (panButtons.Width - btnAdjustAmounts.Width - btnRemoveFeeds_and_Cancel.Width) / 3
            btnAdjustAmounts.Left = d1
            btnRemoveFeeds_and_Cancel.Left = btnAdjustAmounts.Left + btnAdjustAmounts.Width + d1
        End If

    End Sub

    ''' <summary>
    ''' Pads the sheet with locked empty rows so it fills its visible height, and hides the vertical
    ''' scroll bar whenever the data already fits.
    ''' </summary>
    Sub SetUp_CompFeeds_Excess_Rows()

        Dim RowsToFit As Integer = AppearanceFunctions.NumRowsToFit(fpCompFeeds)
        Dim NumRows As Integer = 0

        If fpCompFeeds.ActiveSheet.Rows.Count > 0 Then
            For I As Integer = 0 To fpCompFeeds.ActiveSheet.Rows.Count - 1
                ' Counts rows up to the first "Total" row. That includes the blank separator, and
                ' untagged rows count too, because VB compares a Nothing tag as an empty string.
                If fpCompFeeds.ActiveSheet.Rows(i).Tag <> "Total" Then
                    NumRows = NumRows + 1
                Else
                    Exit For
                End If
            Next I
            ' For example, 3 ingredients give NumRows = 4 (three rows plus the blank). If
            ' RowsToFit is 10, the sheet grows to 10 rows and rows 4 to 9, including the totals
            ' row, are locked.
            If NumRows < RowsToFit Then
                fpCompFeeds.ActiveSheet.Rows.Count = RowsToFit
                For I As Integer = NumRows To RowsToFit - 1
                    fpCompFeeds.ActiveSheet.Rows(i).Locked = True
                Next I
                fpCompFeeds.VerticalScrollBarPolicy = ScrollBarPolicy.Never
            Else
                fpCompFeeds.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            ' A sheet with no rows at all is simply grown to RowsToFit rows, and those rows are
            ' not locked here.
            fpCompFeeds.ActiveSheet.Rows.Count = RowsToFit
            fpCompFeeds.VerticalScrollBarPolicy = ScrollBarPolicy.Never
        End If

    End Sub

End Class
