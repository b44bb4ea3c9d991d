''' <summary>
''' Builds three FarPoint Spread sheets for the CSV import form: a tick-box grid headed by group
''' name and location, a four-row grid that maps import-file fields to JALNENEX fields, and a
''' group-matching grid with drop-down cells. Each function creates a new SheetView with hidden row
''' and column headers, a light gray outer area and no horizontal grid lines. It then writes fixed
''' heading text looked up through RM and sizes columns to their content. Leftover width from the
''' matching control on frmCSVImport is shared out among the columns, so that control must already
''' have its final width before these functions run.
''' </summary>
Module modBaseSheets

    Public Function getImportSheet() As FarPoint.Win.Spread.SheetView

        Dim shtImp As New FarPoint.Win.Spread.SheetView
        shtImp.GrayAreaBackColor = Color.LightGray
        With shtImp
            .ColumnCount = 8
            .RowCount = 0
            .HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None, Color.Black)
            .VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None, Color.Black)
            .ColumnHeaderVisible = False
            .RowHeaderVisible = False
            .Visible = True
            ' Adds 20 rows: row 0 holds the headings and rows 1 to 19 are set up as data rows by
            ' the loop below.
            .AddRows(0, 20)

            'Headings
            .Rows(0).Locked = True
            .Rows(0).BackColor = Color.LightGray
            .Rows(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

            'Column 0 = Tick Box
            .Cells(0, 0).CellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
            .Cells(0, 0).Locked = False

            'Column 1= Group Name
            .Cells(0, 1).Text = RM.GetString("Group Name")
            .Cells(0, 1).BackColor = Color.LightGray

            'Column 2= Location
            .Cells(0, 2).Text = RM.GetString("Location")
            .Cells(0, 2).BackColor = Color.LightGray

            Dim R As Integer
            Dim C As Integer

            ' Rows alternate in colour, starting with white on odd rows, so row 1 is white, row 2
            ' light blue, row 3 white. Each data row gets its own unlocked tick box in column 0.
            For R = 1 To 19
                If R Mod 2 = 1 Then
                    .Rows(R).BackColor = Color.White
                Else
                    .Rows(R).BackColor = Color.LightBlue
                End If

                'Column 0 - tick box
                .Cells(R, 0).CellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
                .Cells(R, 0).Locked = False
            Next

            'Size column headers So that all Show
            For C = 1 To .Columns.Count
                .Columns(C - 1).Width = .Columns(C - 1).GetPreferredWidth
            Next

            Dim intWidth As Integer = 0
            For C = 0 To .ColumnCount - 1
                intWidth = intWidth + .Columns(C).Width
            Next

            ' Adds a 15-unit margin to the summed column widths before comparing them with the
            ' control width.
            intWidth = intWidth + 15
            ' Widens columns only when the content is narrower than the control. Column 0, the
            ' tick box, is left as it is, and the gap is split evenly over columns 1 to 7. For
            ' example, a control 800 wide with 500 of content gives 300 / 7, about 42.9 per
            ' column.
            If intWidth < frmCSVImport.fpsImport.Width Then
                Dim intspread As Double = (frmCSVImport.fpsImport.Width - intWidth) / (.ColumnCount - 1)
                For C = 1 To .ColumnCount - 1
                    .Columns(C).Width += intspread
                Next
            End If
        End With

        Return shtImp
    End Function

    Public Function getDataMapSheet() As FarPoint.Win.Spread.SheetView

        Dim shtDataMap As New FarPoint.Win.Spread.SheetView
        shtDataMap.GrayAreaBackColor = Color.LightGray
        With shtDataMap
            .ColumnCount = 5
            .RowCount = 0
            .HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None, Color.Black)
            .VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, Color.Black)
            .ColumnHeaderVisible = False
            .RowHeaderVisible = False
            ' Four rows: row 0 holds headings, row 1 the primary key, row 2 the secondary key, and
            ' row 3 gets no settings here.
            .AddRows(0, 4)

            .Cells(0, 0).Text = RM.GetString("Key")
            .Cells(0, 0).Locked = True

            .Cells(0, 1).Text = RM.GetString("Import File Fields")
            .Cells(0, 1).Locked = True

            .Cells(0, 2).Text = RM.GetString("Data Example")
            .Cells(0, 2).Locked = True
            .Cells(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

            .Cells(0, 4).Text = RM.GetString("JALNENEX Fields")
            .Cells(0, 4).Locked = True

            .Cells(1, 0).Text = RM.GetString("Primary")
            .Cells(1, 0).Locked = True

            .Cells(1, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(1, 2).Locked = True

            ' Column 3 has no heading and holds the "=" that separates the import field from the
            ' JALNENEX field it maps to.
            .Cells(1, 3).Text = "="
            .Cells(1, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(1, 3).Locked = True

            .Cells(1, 4).Text = RM.GetString("Group Name")
            .Cells(1, 4).Locked = True
            ' The fixed JALNENEX target for the primary key is shown in light yellow with a black
            ' border.
            .Cells(1, 4).BackColor = Color.LightYellow
            .Cells(1, 4).Border = New FarPoint.Win.LineBorder(Color.Black)

            .Cells(2, 0).Text = RM.GetString("Secondary")
            .Cells(2, 0).Locked = True

            .Cells(2, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(2, 2).Locked = True

            .Cells(2, 3).Locked = True
            .Cells(2, 4).Locked = True


            ' Columns are first sized to their content, because the spare width below is worked
            ' out from these widths.
            .Columns(0).Width = .Columns(0).GetPreferredWidth
            .Columns(1).Width = .Columns(1).GetPreferredWidth
            .Columns(2).Width = .Columns(2).GetPreferredWidth
            .Columns(3).Width = .Columns(3).GetPreferredWidth
            .Columns(4).Width = .Columns(4).GetPreferredWidth

            ' Spare width is the control width minus all five column widths, the vertical scroll
            ' bar width and a 30-unit margin. With no check on its sign, a negative result narrows
            ' every column.
            Dim i As Integer = frmCSVImport.fpsDataMap.Width - .Columns(0).Width - .Columns(1).Width - .Columns(2).Width - .Columns(3).Width - .Columns(4).Width - frmCSVImport.fpsDataMap.VerticalScrollBarWidth - 30
            ' Assigning the quotient back to the Integer rounds it, so a spare width of 103 gives
            ' 20.6, which becomes 21 per column.
            i = i / 5

            .Columns(0).Width += i
            .Columns(1).Width += i
            .Columns(2).Width += i
            .Columns(3).Width += i
            .Columns(4).Width += i
        End With

        Return shtDataMap
    End Function

    Public Function getGroupMatchSheet() As FarPoint.Win.Spread.SheetView

        Dim shtGroupMatch As New FarPoint.Win.Spread.SheetView
        shtGroupMatch.GrayAreaBackColor = Color.LightGray
        With shtGroupMatch
            .ColumnCount = 6
            .RowCount = 0
            .HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None, Color.Black)
            .VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, Color.Black)
            .ColumnHeaderVisible = False
            .RowHeaderVisible = False
            ' 25 rows: row 0 holds headings, rows 1 and 2 get no settings here, and rows 3 to 24
            ' are the matching rows.
            .AddRows(0, 25)

            .Cells(0, 0).Text = RM.GetString("Primary Key")
            .Cells(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

            .Cells(0, 1).Text = RM.GetString("Secondary Key")
            .Cells(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

            .Cells(0, 2).Text = RM.GetString("Descriptive Item")
            .Cells(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

            .Cells(0, 4).Text = RM.GetString("JALNENEX Group Name")
            .Cells(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

            .Cells(0, 5).Text = RM.GetString("JALNENEX Location Name")
            .Cells(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

            For R As Integer = 3 To 24
                .Cells(R, 3).Text = "="
                .Cells(R, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                ' Every matching row gets its own new combo box cell type for the group name and
                ' for the location name. No items are set on them here.
                .Cells(R, 4).CellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
                .Cells(R, 4).Border = New FarPoint.Win.LineBorder(Color.Black)
                .Cells(R, 5).CellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
                .Cells(R, 5).Border = New FarPoint.Win.LineBorder(Color.Black)
            Next

            .Columns(0).Width = .Columns(0).GetPreferredWidth
            .Columns(1).Width = .Columns(1).GetPreferredWidth
            ' The descriptive item column gets 60 extra units on top of its preferred width before
            ' the spare width is shared out.
            .Columns(2).Width = .Columns(2).GetPreferredWidth + 60
            .Columns(3).Width = .Columns(3).GetPreferredWidth
            .Columns(4).Width = .Columns(4).GetPreferredWidth
            .Columns(5).Width = .Columns(5).GetPreferredWidth

            ' Uses the same spare-width rule as the data map sheet, but over six columns and the
            ' group-match control. A negative result again narrows each column.
            Dim i As Integer = frmCSVImport.fpsGroupMatch.Width - .Columns(0).Width - .Columns(1).Width - .Columns(2).Width - .Columns(3).Width - .Columns(4).Width - .Columns(5).Width - frmCSVImport.fpsGroupMatch.VerticalScrollBarWidth - 30
            i = i / 6

            .Columns(0).Width += i
            .Columns(1).Width += i
            .Columns(2).Width += i
            .Columns(3).Width += i
            .Columns(4).Width += i
            .Columns(5).Width += i
        End With

        Return shtGroupMatch
    End Function


End Module
