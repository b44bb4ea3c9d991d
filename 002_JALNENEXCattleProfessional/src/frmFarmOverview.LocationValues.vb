' Shows one location's environmental and activity inputs as a single editable column in the fpData
' grid and then sizes and pads that grid to fit the view. SetUp_Location_Values builds the
' dropdown lists and row labels, writes the location's values in the same row order, adds optional
' apply-template buttons and, in reduced-input mode, deletes the rows it did not mark as shown. It
' then calls Format_Location_Values, which sizes columns and headers and calls
' SetUp_Locations_Excess_Rows. That last step relies on the row Tags set during setup to find
' where the data rows end.
Partial Public Class frmFarmOverview
    Inherits System.Windows.Forms.Form

    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' The grid every method here writes into; the code reaches its first sheet both as Sheets(0)
    ''' and as ActiveSheet.
    ''' </summary>
    Friend WithEvents fpData As FarPoint.Win.Spread.FpSpread
    Friend WithEvents tlpBottomRight As System.Windows.Forms.TableLayoutPanel

#Region "SetupScreenItems"

    ''' <summary>
    ''' Rebuilds the whole grid for location L. Row labels are laid out first and cell values
    ''' second, each advancing its own row cursor in the same order, so adding, removing or
    ''' reordering a row means changing both passes together or values will land under the wrong
    ''' labels.
    ''' </summary>
    Public Sub SetUp_Location_Values(ByVal L As Loc)
        ' ThisFont is applied to every cell in reduced-input mode, replacing the bold
        ' ThisFontEmphasis put on the Temp and Flat Distance cells.
        Dim ThisFont As New System.Drawing.Font(fpData.Font, FontStyle.Regular)
        Dim ThisFontEmphasis As New System.Drawing.Font(fpData.Font, FontStyle.Bold)
        'Make a list of row indices that we want to show
        Dim ListOfShownRowIndices As New List(Of Integer)
        Dim ShowActTemplate As Boolean = False
        Dim ShowEnvTemplate As Boolean = False
        Dim IsEnvTemplateName As Boolean = False
        Dim IsActTemplateName As Boolean = False

        'Determine the number of animal rows.
        Dim MaxRows As Integer = 0
        Dim myItems() As String
        Dim cbo_EnvTemplateName As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim cbo_ActTemplateName As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim cbo_YesNo As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim cbo_LocationType As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim cbo_AnimalType As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim txt_SetVal As New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim chk_state As New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim txt_Text As New FarPoint.Win.Spread.CellType.TextCellType
        ' Whole hours from 0 to 24, used for both hours-in-sun rows and for hours standing.
        Dim txt_hr_screen As New FarPoint.Win.Spread.CellType.NumberCellType
        chk_state.ThreeState = False
        txt_hr_screen.MinimumValue = 0
        txt_hr_screen.MaximumValue = 24
        txt_hr_screen.DecimalPlaces = 0

        ' ReDim to Count gives Count + 1 slots, so slot 0 holds the upper-cased "None" entry and
        ' template i goes into slot i + 1.
        ReDim myItems(Env_Templates.Count)    'New array
        myItems(0) = RM.GetString("None").ToUpper
        If Env_Templates.Count > 0 Then
            For i As Integer = 0 To Env_Templates.Count - 1
                myItems(i + 1) = Env_Templates(i).Name
            Next
        End If

        cbo_EnvTemplateName.Items = myItems
        ' Caps the visible dropdown at 4 entries. With 2 templates there are 3 items and MaxDrop
        ' is 3; with 6 templates there are 7 items and MaxDrop stays 4.
        If Env_Templates.Count > 4 Then
            cbo_EnvTemplateName.MaxDrop = 4
        Else
            cbo_EnvTemplateName.MaxDrop = Env_Templates.Count + 1
        End If

        ReDim myItems(Act_Templates.Count)
        myItems(0) = RM.GetString("None").ToUpper
        If Act_Templates.Count > 0 Then
            For i As Integer = 0 To Act_Templates.Count - 1
                myItems(i + 1) = Act_Templates(i).Name
            Next
        End If
        cbo_ActTemplateName.Items = myItems
        If Act_Templates.Count > 4 Then
            cbo_ActTemplateName.MaxDrop = 4
        Else
            cbo_ActTemplateName.MaxDrop = Act_Templates.Count + 1
        End If

        ReDim myItems(1)
        myItems(0) = RM.GetString("True")
        myItems(1) = RM.GetString("False")
        cbo_YesNo.Items = myItems
        cbo_YesNo.MaxDrop = 2

        ReDim myItems(12)
        myItems(0) = "-"
        myItems(1) = RM.GetString("TieStall")
        myItems(2) = RM.GetString("SmallFreeStall")
        myItems(3) = RM.GetString("LargeFreeStall_CP")
        myItems(4) = RM.GetString("LargeFreeStall_FP")
        myItems(5) = RM.GetString("DryLots")
        myItems(6) = RM.GetString("Intensive Grazing")
        myItems(7) = RM.GetString("Continuous Grazing")
        myItems(8) = RM.GetString("ConfinementLocation")
        myItems(9) = RM.GetString("ConfinementLocation_30_50")
        myItems(10) = RM.GetString("DryLot_50_100")
        myItems(11) = RM.GetString("DryLot_100_200")
        myItems(12) = RM.GetString("DryLot_GT_200")

        cbo_LocationType.Items = myItems
        cbo_LocationType.MaxDrop = 6

        ' Only an exact "Cattle" match gets the cattle list; any other species value gets the
        ' sheep and goat list. Both lists have six entries, so MaxDrop 5 leaves one entry
        ' reachable only by scrolling.
        If L.Species = "Cattle" Then
            ReDim myItems(5)
            myItems(0) = RM.GetString("Lactating Dairy Cow")
            myItems(1) = RM.GetString("Lactating Beef Cow")
            myItems(2) = RM.GetString("Dry Cow")
            myItems(3) = RM.GetString("Replacement Heifer")
            myItems(4) = RM.GetString("Growing/Finishing")
            myItems(5) = RM.GetString("Dual Purpose")
            cbo_AnimalType.Items = myItems
            cbo_AnimalType.MaxDrop = 5
        Else
            ReDim myItems(5)
            myItems(0) = RM.GetString("Lactating Sheep")
            myItems(1) = RM.GetString("Dry Sheep")
            myItems(2) = RM.GetString("Growing Sheep")
            myItems(3) = RM.GetString("Lactating Goat")
            myItems(4) = RM.GetString("Dry Goat")
            myItems(5) = RM.GetString("Growing Goat")
            cbo_AnimalType.Items = myItems
            cbo_AnimalType.MaxDrop = 5

        End If


        txt_SetVal.WordWrap = False

        fpData.InterfaceRenderer = ei
        fpData.EditModePermanent = True
        fpData.EditModeReplace = True
        fpData.ActiveSheet.RowHeaderAutoText = FarPoint.Win.Spread.HeaderAutoText.Blank

        'Set Checkstate to show whether we show these or not
        If Env_Templates.Count > 0 Then ShowEnvTemplate = True
        ' The template rows appear only when at least one template of that kind exists; otherwise
        ' every later row shifts up by one.
        If Act_Templates.Count > 0 Then ShowActTemplate = True

        With fpData.Sheets(0)

#Region "Setup Headers"
            'Clear things out
            .Reset()
            ' Clears whatever an earlier call left on the sheet, so repeated calls start from no
            ' columns.
            .Columns.Count = 0

            'Set Rows back to 100
            .Rows.Count = 100

            'Set the odd/even row colors
            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            'Setup row and column headings
            .RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
            .RowHeader.DefaultStyle.Renderer = erhr
            .ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
            .ColumnHeader.DefaultStyle.Renderer = ecr

            'Put in type of data to be entered horizontally
            Dim r As Integer = 0

            If ShowEnvTemplate Then

                .RowHeader.Rows(r).Label = RM.GetString("Environmental Template")
                .Rows(r).Tag = "EnvTemplateName"
                ListOfShownRowIndices.Add(r)
                r = r + 1
            End If
            If ShowActTemplate Then

                .RowHeader.Rows(r).Label = RM.GetString("Activity Template")
                .Rows(r).Tag = "ActTemplateName"
                ListOfShownRowIndices.Add(r)
                r = r + 1
            End If

            .RowHeader.Rows(r).Label = RM.GetString("Animal Type")
            .Rows(r).Tag = "Animal Type"
            ListOfShownRowIndices.Add(r)
            r = r + 1

            If My.Settings.Metric Then
                .RowHeader.Rows(r).Label = RM.GetString("Temp") & " (" & RM.GetString("deg. C") & ")"
            Else
                .RowHeader.Rows(r).Label = RM.GetString("Temp") & " (" & RM.GetString("deg. F") & ")"
            End If
            .Rows(r).Tag = "Temp"
            ListOfShownRowIndices.Add(r)
            r = r + 1

            If My.Settings.Metric Then
                .RowHeader.Rows(r).Label = RM.GetString("PrevTemp") & " (" & RM.GetString("deg. C") & ")"
            Else
                .RowHeader.Rows(r).Label = RM.GetString("PrevTemp") & " (" & RM.GetString("deg. F") & ")"
            End If
            .Rows(r).Tag = "Prev Temp"
            ListOfShownRowIndices.Add(r)
            r = r + 1

            .RowHeader.Rows(r).Label = RM.GetString("RelativeHumidity") & RM.GetString("(%)")
            .Rows(r).Tag = "Relative Humidity (%)"
            ' Relative humidity, wind, sun, storm, standing, position-change and sloped-distance
            ' rows are not added to the shown list, so reduced-input mode deletes them.
            r = r + 1

            .RowHeader.Rows(r).Label = RM.GetString("PrevRelativeHumidity") & RM.GetString("(%)")
            .Rows(r).Tag = "Previous Relative Humidity (%)"
            r = r + 1

            If My.Settings.Metric Then
                .RowHeader.Rows(r).Label = RM.GetString("WindSpeed") & " (" & RM.GetString("kph") & ")"
            Else
                .RowHeader.Rows(r).Label = RM.GetString("WindSpeed") & " (" & RM.GetString("mph") & ")"
            End If
            .Rows(r).Tag = "Wind Speed"
            r = r + 1

            If My.Settings.Metric Then
                .RowHeader.Rows(r).Label = RM.GetString("PrevWindSpeed") & " (" & RM.GetString("kph") & ")"
            Else
                .RowHeader.Rows(r).Label = RM.GetString("PrevWindSpeed") & " (" & RM.GetString("mph") & ")"
            End If
            .Rows(r).Tag = "Prev Wind Speed"
            r = r + 1

            .RowHeader.Rows(r).Label = RM.GetString("HoursInSun")
            .Rows(r).Tag = "Hours in Sun"
            r = r + 1

            .RowHeader.Rows(r).Label = RM.GetString("PrevHoursInSun")
            .Rows(r).Tag = "Previous Hours in Sun"
            r = r + 1

            .RowHeader.Rows(r).Label = RM.GetString("StormExposure")
            .Rows(r).Tag = "Storm Exposure?"
            r = r + 1

            If My.Settings.Metric Then
                ' The label names a fixed 20 C or 68 F threshold; the value pass checks
                ' MinNightTemp against 20 without regard to the unit setting.
                .RowHeader.Rows(r).Label = RM.GetString("Night Temp < 20 deg. C")
            Else
                .RowHeader.Rows(r).Label = RM.GetString("Night Temp < 68 deg. F")
            End If
            .Rows(r).Tag = "Night Temp"
            ListOfShownRowIndices.Add(r)
            r = r + 1

            .RowHeader.Rows(r).Label = RM.GetString("Hours Standing")
            .Rows(r).Tag = "Hours Standing"
            r = r + 1

            .RowHeader.Rows(r).Label = RM.GetString("Number of Position Changes")
            .Rows(r).Tag = "Number of Position Changes"
            r = r + 1

            'Put distances at bottom
            If My.Settings.Metric Then
                .RowHeader.Rows(r).Label = RM.GetString("Flat Distance Walked") & " (" & RM.GetString("m") & ")"
            Else
                .RowHeader.Rows(r).Label = RM.GetString("Flat Distance Walked") & " (" & RM.GetString("ft") & ")"
            End If
            .Rows(r).Tag = "Flat Distance Walked"
            ListOfShownRowIndices.Add(r)
            r = r + 1

            If My.Settings.Metric Then
                .RowHeader.Rows(r).Label = RM.GetString("Sloped Distance Walked") & " (" & RM.GetString("m") & ")"
            Else
                .RowHeader.Rows(r).Label = RM.GetString("Sloped Distance Walked") & " (" & RM.GetString("ft") & ")"
            End If
            .Rows(r).Tag = "Sloped Distance Walked"
            r = r + 1

            If My.Settings.Metric Then
                .RowHeader.Rows(r).Label = RM.GetString("Mud Depth") & " (" & RM.GetString("cm") & ")"
            Else
                .RowHeader.Rows(r).Label = RM.GetString("Mud Depth") & " (" & RM.GetString("inches") & ")"
            End If
            .Rows(r).Tag = "Mud Depth"
            ListOfShownRowIndices.Add(r)
            r = r + 1
#End Region

            ' Starts at -1 so the single increment below makes column 0 the location's only
            ' column.
            Dim c As Integer = -1
            .ColumnHeader.Visible = True

            'Now fill in the bits
            'do the locations

            r = 0
            c = c + 1
            fpData.Sheets(0).AddColumns(c, 1)
            .ColumnHeader.Columns(c).Label = L.Name
            If ShowEnvTemplate Then
                .Cells(r, c).CellType = cbo_EnvTemplateName
                ' The stored value is compared to the literal "NONE", while the cell shows the
                ' resource "None" upper-cased. Only a real template name sets the flag that later
                ' adds an apply button.
                If L.EnvTemplateName = "NONE" Then
                    .Cells(r, c).Value = RM.GetString("None").ToUpper
                    IsEnvTemplateName = False
                Else
                    .Cells(r, c).Value = L.EnvTemplateName
                    IsEnvTemplateName = True
                End If
                .Cells(r, c).Locked = False

                r = r + 1
            Else
                IsEnvTemplateName = False
            End If
            If ShowActTemplate Then
                .Cells(r, c).CellType = cbo_ActTemplateName
                If L.ActTemplateName = "NONE" Then
                    .Cells(r, c).Value = RM.GetString("None").ToUpper
                    IsActTemplateName = False
                Else
                    .Cells(r, c).Value = L.ActTemplateName
                    IsActTemplateName = True
                End If
                .Cells(r, c).Locked = False
                r = r + 1
            Else
                IsActTemplateName = False
            End If

            'Animal needs to be a combo box of valid animals
            .Cells(r, c).CellType = cbo_AnimalType
            .Cells(r, c).Value = CultureSpecificVal(L.AnimalType)
            .Cells(r, c).Locked = False
            r = r + 1

            ' Each editable cell is unlocked one by one, because the column and rows are not
            ' unlocked in the full-input path.
            .Cells(r, c).CellType = Decimal0Cell
            .Cells(r, c).Value = DisplayTemp(L.Temp)
            .Cells(r, c).Font = ThisFontEmphasis
            .Cells(r, c).Locked = False
            r = r + 1

            .Cells(r, c).CellType = Decimal0Cell
            .Cells(r, c).Value = DisplayTemp(L.Prev_Temp)
            .Cells(r, c).Locked = False
            r = r + 1

            .Cells(r, c).CellType = Decimal0Cell
            .Cells(r, c).Value = L.RH
            .Cells(r, c).Locked = False
            r = r + 1

            .Cells(r, c).CellType = Decimal0Cell
            .Cells(r, c).Value = L.Prev_RH
            .Cells(r, c).Locked = False
            r = r + 1

            .Cells(r, c).CellType = Decimal1Cell
            .Cells(r, c).Value = DisplayWindSpeed(L.Wind)
            .Cells(r, c).Locked = False
            r = r + 1

            .Cells(r, c).CellType = Decimal1Cell
            .Cells(r, c).Value = DisplayWindSpeed(L.Prev_Wind)
            .Cells(r, c).Locked = False
            r = r + 1

            .Cells(r, c).CellType = txt_hr_screen
            .Cells(r, c).Value = L.HrsInSun
            .Cells(r, c).Locked = False
            r = r + 1

            .Cells(r, c).CellType = txt_hr_screen
            .Cells(r, c).Value = L.Prev_HrsInSun
            .Cells(r, c).Locked = False
            r = r + 1

            .Cells(r, c).CellType = chk_state
            .Cells(r, c).Value = L.StormExposure
            .Cells(r, c).Locked = False
            r = r + 1

            .Cells(r, c).CellType = chk_state
            ' Checked when MinNightTemp is 20 or lower. For example, 18 gives True and 21 gives
            ' False.
            If L.MinNightTemp > 20 Then
                .Cells(r, c).Value = False
            Else
                .Cells(r, c).Value = True
            End If
            .Cells(r, c).Locked = False
            .Cells(r, c).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            r = r + 1

            .Cells(r, c).CellType = txt_hr_screen
            .Cells(r, c).Value = L.HrsStanding
            .Cells(r, c).Locked = False
            r = r + 1

            .Cells(r, c).CellType = Decimal0Cell
            .Cells(r, c).Value = L.NumPositionChanges
            .Cells(r, c).Locked = False
            r = r + 1


            .Cells(r, c).CellType = Decimal0Cell
            .Cells(r, c).Value = DisplayDistance(L.FlatDistance)
            .Cells(r, c).Font = ThisFontEmphasis
            .Cells(r, c).Locked = False
            r = r + 1

            .Cells(r, c).CellType = Decimal0Cell
            .Cells(r, c).Value = DisplayDistance(L.SlopedDistance)
            .Cells(r, c).Locked = False
            r = r + 1

            ' Mud depth shows whole numbers in metric and two decimals otherwise.
            If My.Settings.Metric Then
                .Cells(r, c).CellType = Decimal0Cell
            Else
                .Cells(r, c).CellType = Decimal2Cell
            End If
            .Cells(r, c).Value = DisplaySmDepth(L.MudDepth)
            .Cells(r, c).Locked = False
            r = r + 1

            'Add ENV template application button
            If IsEnvTemplateName Then
                If L.EnvTemplateName <> "NONE" Then
                    Dim EnvButton As New FarPoint.Win.Spread.CellType.ButtonCellType
                    EnvButton.Text = RM.GetString("Apply Env. Template")
                    EnvButton.TwoState = False
                    .Cells(r, c).Tag = "Apply ENV Template"
                    .Cells(r, c).CellType = EnvButton
                    .Cells(r, c).Locked = False
                Else
                    .Cells(r, c).Locked = True
                End If
                r = r + 1
            End If
            'Add ACTtemplate application button
            If IsActTemplateName Then
                If L.ActTemplateName <> "NONE" Then
                    Dim ActButton As New FarPoint.Win.Spread.CellType.ButtonCellType
                    ActButton.Text = RM.GetString("Apply Act. Template")
                    ActButton.TwoState = False
                    .Cells(r, c).Tag = "Apply ACT Template"
                    .Cells(r, c).CellType = ActButton
                    .Cells(r, c).Locked = False
                Else
                    .Cells(r, c).Locked = True
                End If
                r = r + 1
            End If

            ' MaxRows starts at 0, so it ends up equal to the number of filled rows.
            If r > MaxRows Then MaxRows = r

            ' Keeps one extra blank row after the filled rows. With both template kinds and both
            ' buttons, that is 18 data rows plus 2 buttons = 20, giving 21 rows. With no templates
            ' it is 16 rows, giving 17.
            .Rows.Count = MaxRows + 1

            ' AddColumns above normally leaves one column, so column 0 is unlocked. An empty sheet
            ' instead gets a single locked placeholder column.
            If .Columns.Count = 0 Then
                .Columns.Count = 1
                .Columns(0).Locked = True
            Else
                .Columns(0).Locked = False
            End If

            ' Reduced-input mode keeps only the rows recorded in ListOfShownRowIndices.
            If My.Settings.Locations_Full_Inputs = False Then
                'Remove the rows from the bottom that we don't want shown
                For r = .Rows.Count - 1 To 0 Step -1
                    If ListOfShownRowIndices.Contains(r) = False Then
                        .RemoveRows(r, 1)
                    Else
                        .Rows(r).Locked = False
                    End If
                Next

                ' Resets every remaining cell to the regular font, which also removes the bold
                ' emphasis set earlier.
                For c = 0 To .Columns.Count - 1
                    For r = 0 To .Rows.Count - 1
                        .Cells(r, c).Font = ThisFont
                    Next
                Next
            End If

        End With
        Expand_Panel()

        fpData.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        fpData.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded

        ' Collapses the second row of tlpMain and hides the bottom-right panel before the final
        ' sizing pass.
        tlpMain.RowStyles(1).Height = 0
        tlpBottomRight.Visible = False
        Format_Location_Values()
    End Sub

    ''' <summary>
    ''' Sizes the row header, columns and column header to their contents, centres every cell, then
    ''' pads the grid with filler rows. Filler rows are added only after the columns are sized,
    ''' because the fill count depends on the final layout.
    ''' </summary>
    Public Sub Format_Location_Values()
        With fpData.Sheets(0)
            .RowHeader.Columns(0).Width = .RowHeader.Columns(0).GetPreferredWidth
            If fpData.Sheets(0).Columns.Count > 0 Then
                For c12 As Integer = 0 To fpData.Sheets(0).Columns.Count - 1
                    ' Adds a quarter of margin to each column's preferred width. For example, a
                    ' preferred width of 80 gives 100.
                    .Columns(c12).Width = 1.25 * .GetPreferredColumnWidth(c12)
                Next
            End If
            If .Columns.Count > 0 Then
                ' Applies the alignment to the whole used range in one call instead of cell by
                ' cell.
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            End If

            .ColumnHeader.Rows(0).Height = .ColumnHeader.Rows(0).GetPreferredHeight()

        End With
        ' Runs after the header height is set, since the number of rows that fit depends on the
        ' header size.
        SetUp_Locations_Excess_Rows()
        AppearanceFunctions.ExtendColumn(fpData, 999, 0, False)

    End Sub

    ''' <summary>
    ''' Fills the visible area with locked blank rows when the data rows don't reach the bottom.
    ''' NumRows is the count returned by AppearanceFunctions.NumRowsToFit for the grid.
    ''' </summary>
    Public Sub SetUp_Locations_Excess_Rows()
        Dim NumRows As Integer = AppearanceFunctions.NumRowsToFit(fpData)
        If fpData.ActiveSheet.Rows.Count > 0 Then
            Dim NumLocations As Integer = 0
            ' Counts rows up to and including the first row whose Tag compares equal to an empty
            ' string. With 16 tagged rows followed by a blank row, NumLocations is 17.
            For r As Integer = 0 To fpData.ActiveSheet.Rows.Count - 1
                If fpData.ActiveSheet.Rows(r).Tag <> "" Then
                    NumLocations += 1
                Else
                    NumLocations += 1
                    Exit For
                End If
            Next
            ' The row count is first cut to NumLocations, which drops every row past that point,
            ' and then raised to NumRows so the appended rows start out empty.
            If NumLocations < NumRows Then
                fpData.ActiveSheet.Rows.Count = NumLocations
                fpData.ActiveSheet.Rows.Count = NumRows
                ' Locking starts at NumLocations - 1, the first untagged row counted above, and
                ' runs through the last filler row. The vertical scrollbar is then hidden because
                ' everything fits.
                For r As Integer = NumLocations - 1 To NumRows - 1
                    fpData.ActiveSheet.Rows(r).Locked() = True
                Next
                fpData.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
            Else
                fpData.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            End If
        Else
            ' With no rows at all, the sheet is filled with NumRows locked rows whose first cell
            ' holds a single space.
            fpData.ActiveSheet.Rows.Count = 0
            fpData.ActiveSheet.Rows.Count = NumRows
            For r As Integer = 0 To NumRows - 1
                fpData.ActiveSheet.Cells(r, 0).Text = " "
                fpData.ActiveSheet.Cells(r, 0).Locked = True
            Next
            fpData.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        End If

    End Sub
#End Region

End Class
