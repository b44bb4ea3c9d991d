' Builds the fixed caption column of a feed spreadsheet. One call fills column 0 of the given
' sheet row by row, giving each row a caption from RM.GetString, a constant tag string and a
' shared single-line text cell type. After a first Feed Name row, the rows fall into sixteen
' sections, each headed by a two-state button cell whose pressed state comes from a matching
' My.Settings flag. For each section, the form-level fields ending in _Button, _Start and _End
' record the button row and the first and last caption row under it. Unit suffixes follow
' My.Settings.Metric and My.Settings.EnergyUnits, and the CHO-B3 kd row becomes either a caption
' or a push button depending on Fd or Comp and the current user. Once every row is written, column
' 0 is sized to fit, locked and frozen, and the number of rows used is returned.
Partial Public Class frmFarmOverview
    Inherits System.Windows.Forms.Form

#Region "Set up Feed Rows"

    ''' <summary>
    ''' The sheet is passed ByRef but never reassigned; all work goes through its Cells, Rows and
    ''' Columns. rCount is the only cursor: each row is written at rCount and then rCount advances,
    ''' so the return value is the number of rows laid out. With the sections as written that is
    ''' 270, rows 0 to 269, on every path, because both CHO-B3 kd branches take exactly one row. The
    ''' method never sets a row count on the sheet, so the sheet's size is whatever the caller gave
    ''' it.
    ''' </summary>
    Function SetUpFeedRowHeaders(ByRef sht As FarPoint.Win.Spread.SheetView) As Integer
        ' One GeneralCellType instance is created once and assigned to every plain caption cell
        ' below instead of one per row. Only the section buttons and the CHO-B3 kd push-button
        ' variant get a different cell type.
        Dim gTxtCellType As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        ' With word wrap off, each caption stays on one line. The preferred-width call at the end
        ' of the method then measures each caption at its full single-line length.
        gTxtCellType.WordWrap = False
        ' rCount starts at 0, so the first caption goes into the sheet's first row and every index
        ' stored below is an absolute row number. For example, the first section button lands at
        ' row 1 and the last default-amount row at row 269.
        Dim rCount As Integer = 0

        ' Every member call inside this With block goes to sht, so all captions, tags, cell types
        ' and the final column settings apply to the sheet passed in and to nothing else.
        With sht
            'Feed Name
            .Cells(rCount, 0).Text = RM.GetString("Feed Name")
            ' The tag is a fixed English string, set apart from the RM.GetString caption, so a
            ' row's tag stays the same whatever text the caption shows. Feed Name is row 0 and
            ' belongs to no button section.
            .Rows(rCount).Tag = "Feed Name"
            ' Each plain caption row repeats the same four steps: caption text, tag, left
            ' alignment with the shared cell type, and the cursor advance. A new row copied from
            ' this pattern needs all four, and the advance must come last, or the next row
            ' overwrites this one.
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            ' This advance puts the general-info button at row 1, straight after Feed Name.
            rCount += 1

            'Button to Show General Info
            Dim bt1CellType As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ' TwoState makes the button cell stay down after a click instead of springing back.
            ' Its caption switches between Text and TextDown with that state. Every section button
            ' below is built the same way.
            bt1CellType.TwoState = True
            bt1CellType.Text = RM.GetString("Show General Info")
            ' The pressed caption reads Hide and the released one Show, so the caption names the
            ' action the next click would take.
            bt1CellType.TextDown = RM.GetString("Hide General Info")
            .Cells(rCount, 0).CellType = bt1CellType
            ' The button's Value comes from My.Settings.Show_GeneralInfo, so it opens in the
            ' pressed or released state saved in settings. Nothing in this method writes the
            ' setting back.
            .Cells(rCount, 0).Value = My.Settings.Show_GeneralInfo
            ' Column 0 is locked once all rows are written. This explicit cell-level Locked =
            ' False keeps the button clickable, while the plain caption cells take the column
            ' lock.
            .Cells(rCount, 0).Locked = False
            ' GI_Button and the _Start and _End fields after it are form-level fields that this
            ' method only assigns. Here GI_Button = 1, because Feed Name takes row 0.
            GI_Button = rCount
            rCount += 1
            ' GI_Start is read after the advance, so it names the first caption under the button,
            ' row 2, not the button row itself. Every section below takes its Start the same way,
            ' one past its button.
            GI_Start = rCount
            'Source
            .Cells(rCount, 0).Text = RM.GetString("Source")
            ' Source is row 2, the first row of the general-info range.
            .Rows(rCount).Tag = "Source"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Source ID
            .Cells(rCount, 0).Text = RM.GetString("Source ID")
            ' Source ID is row 3. Its tag keeps the space of its caption key, unlike Mill ID
            ' below.
            .Rows(rCount).Tag = "Source ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Mill ID
            .Cells(rCount, 0).Text = RM.GetString("Mill ID")
            ' The tag Mill_ID uses an underscore where the caption key has a space. Tag strings
            ' and caption keys are separate literals here, so a change to one does not carry over
            ' to the other.
            .Rows(rCount).Tag = "Mill_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Price
            If My.Settings.Metric = True Then
                ' Only the caption's unit changes with My.Settings.Metric: True gives currency per
                ' MT, and any other value gives currency per Ton. CurrencyUnits is inserted as
                ' stored, without an RM.GetString lookup. Whichever branch runs, the row is 5 and
                ' the tag below is Working Price, which does not repeat the caption key Price.
                .Cells(rCount, 0).Text = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & "/MT)"
            Else
                .Cells(rCount, 0).Text = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & "/Ton)"
            End If
            .Rows(rCount).Tag = "Working Price"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            ' Bottom Header
            'Edited By
            .Cells(rCount, 0).Text = RM.GetString("Edited By")
            ' Despite the Bottom Header note above, Edited By at row 6 and the three rows after it
            ' are still inside the general-info range, which runs on to Tag ID at row 16.
            .Rows(rCount).Tag = "Edited By"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Last Update Date
            .Cells(rCount, 0).Text = RM.GetString("Last Update Date")
            ' Last Update Date is row 7 and Price Last Update Date row 8. They are two separate
            ' rows with two separate tags.
            .Rows(rCount).Tag = "Last Update Date"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Price Last Update Date
            .Cells(rCount, 0).Text = RM.GetString("Price Last Update Date")
            .Rows(rCount).Tag = "Price Last Update Date"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Feed Type
            .Cells(rCount, 0).Text = RM.GetString("Feed Type")
            ' Feed Type is row 9 and Purchased row 10. Neither caption has a unit suffix.
            .Rows(rCount).Tag = "Feed Type"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Purchased
            .Cells(rCount, 0).Text = RM.GetString("Purchased")
            .Rows(rCount).Tag = "Purchased"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Density
            If My.Settings.Metric = True Then
                ' Unlike Price, Density changes its tag as well as its caption with
                ' My.Settings.Metric: the tag is Density (kg/cu. m) when Metric is True and
                ' Density (lbs/cu. ft) otherwise. Both branches fill row 11, so only the tag
                ' string depends on the setting, never the row index.
                .Cells(rCount, 0).Text = RM.GetString("Density") & " (" & RM.GetString("kg/cu. m") & ")"
                .Rows(rCount).Tag = "Density (kg/cu. m)"
            Else
                .Cells(rCount, 0).Text = RM.GetString("Density") & " (" & RM.GetString("lbs/cu. ft") & ")"
                ' Only one of the two density tags ever exists on the sheet at a time. A search
                ' for this row by tag must use the string that matches the current Metric value.
                .Rows(rCount).Tag = "Density (lbs/cu. ft)"
            End If
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Alt ID #1
            .Cells(rCount, 0).Text = RM.GetString("Alt. ID #1")
            ' Alt. ID #1 to #4 take rows 12 to 15. Their tags, Alt_ID_1 to Alt_ID_4, leave out the
            ' period and the hash sign of the caption keys.
            .Rows(rCount).Tag = "Alt_ID_1"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Alt ID #2
            .Cells(rCount, 0).Text = RM.GetString("Alt. ID #2")
            .Rows(rCount).Tag = "Alt_ID_2"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Alt ID #3
            .Cells(rCount, 0).Text = RM.GetString("Alt. ID #3")
            .Rows(rCount).Tag = "Alt_ID_3"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Alt ID #4
            .Cells(rCount, 0).Text = RM.GetString("Alt. ID #4")
            .Rows(rCount).Tag = "Alt_ID_4"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Tag ID
            .Cells(rCount, 0).Text = RM.GetString("Tag ID")
            ' Tag ID at row 16 is the last general-info row. Its tag is the upper-case TAG_ID.
            .Rows(rCount).Tag = "TAG_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            ' rCount has already moved past the last caption, so GI_End = 17 - 1 = 16. The section
            ' covers rows 2 to 16 inclusive, fifteen rows.
            GI_End = rCount - 1


            'Button to Show Lab Info
            Dim bt2CellType As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ' The lab-info button goes straight to row 17, right after GI_End, so sections follow
            ' each other with no empty row between them.
            bt2CellType.TwoState = True
            bt2CellType.Text = RM.GetString("Show Lab Info")
            bt2CellType.TextDown = RM.GetString("Hide Lab Info")
            .Cells(rCount, 0).CellType = bt2CellType
            ' Seeded from My.Settings.Show_LabInfo, the same way the first button uses
            ' Show_GeneralInfo.
            .Cells(rCount, 0).Value = My.Settings.Show_LabInfo
            .Cells(rCount, 0).Locked = False
            ' LB_Button = 17, and LB_Start becomes 18 after the advance.
            LB_Button = rCount
            rCount += 1
            LB_Start = rCount
            'Lab
            .Cells(rCount, 0).Text = RM.GetString("Lab")
            ' Lab is row 18.
            .Rows(rCount).Tag = "Lab"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Lab Sample ID
            .Cells(rCount, 0).Text = RM.GetString("Lab Sample ID")
            ' The tags LabSampleID and LabSubmissionDate are written without spaces, while their
            ' caption keys have them.
            .Rows(rCount).Tag = "LabSampleID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Lab Submission Date
            .Cells(rCount, 0).Text = RM.GetString("Lab Submission Date")
            .Rows(rCount).Tag = "LabSubmissionDate"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1
            ' LB_End = 21 - 1 = 20, so the lab section covers rows 18 to 20: Lab, Lab Sample ID
            ' and Lab Submission Date.
            LB_End = rCount - 1


            'Button to Show Common Edits
            Dim bt3CellType As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ' Common-edits button, built like the two before it.
            bt3CellType.TwoState = True
            bt3CellType.Text = RM.GetString("Show Common Edits")
            bt3CellType.TextDown = RM.GetString("Hide Common Edits")
            .Cells(rCount, 0).CellType = bt3CellType
            ' Seeded from My.Settings.Show_CommonEdits.
            .Cells(rCount, 0).Value = My.Settings.Show_CommonEdits
            .Cells(rCount, 0).Locked = False
            ' CE_Button = 21 and CE_Start = 22. This section runs 36 rows, to row 57, including
            ' the CHO-B3 kd row whose form depends on the checks further down.
            CE_Button = rCount
            rCount += 1
            CE_Start = rCount
            'DM (%)
            .Cells(rCount, 0).Text = RM.GetString("DM") & " " & RM.GetString("(%)")
            ' From here on, most captions are two RM.GetString lookups joined by a space: the
            ' nutrient key, then a unit key such as (%DM). The unit is looked up on its own, so
            ' one translated unit string serves many rows. If a lookup returns Nothing, the &
            ' operator treats it as an empty string instead of raising an error.
            .Rows(rCount).Tag = "DM"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Conc (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Conc") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Conc"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Forage (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Forage") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Forage"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'CP (%DM)
            .Cells(rCount, 0).Text = RM.GetString("CP") & " " & RM.GetString("(%DM)")
            ' CP is row 25 and SP row 26. SP is measured as %CP rather than %DM.
            .Rows(rCount).Tag = "CP"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'SP (%CP)
            .Cells(rCount, 0).Text = RM.GetString("SP") & " " & RM.GetString("(%CP)")
            .Rows(rCount).Tag = "SP"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Ammonia (%SP)
            .Cells(rCount, 0).Text = RM.GetString("Ammonia") & " " & RM.GetString("(%SP)")
            ' Ammonia (%SP) is tagged NPN and Ammonia (%CP) is tagged NPN_CP. Both captions use
            ' the key Ammonia, so only the unit key and the tag tell rows 27 and 28 apart.
            .Rows(rCount).Tag = "NPN"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Ammonia (%CP)
            .Cells(rCount, 0).Text = RM.GetString("Ammonia") & " " & RM.GetString("(%CP)")
            .Rows(rCount).Tag = "NPN_CP"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'ADIP (%CP)
            .Cells(rCount, 0).Text = RM.GetString("ADIP") & " " & RM.GetString("(%CP)")
            ' ADIP and NDIP each get two rows, one per unit, at rows 29 to 32. Their tags keep the
            ' unit in parentheses, as in ADIP (%CP), unlike most tags in this section.
            .Rows(rCount).Tag = "ADIP (%CP)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'ADIP (%DM)
            .Cells(rCount, 0).Text = RM.GetString("ADIP") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "ADIP (%DM)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'NDIP (%CP)
            .Cells(rCount, 0).Text = RM.GetString("NDIP") & " " & RM.GetString("(%CP)")
            .Rows(rCount).Tag = "NDIP (%CP)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'NDIP (%DM)
            .Cells(rCount, 0).Text = RM.GetString("NDIP") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "NDIP (%DM)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'IUN (%CP)
            .Cells(rCount, 0).Text = RM.GetString("IUN") & " " & RM.GetString("(%CP)")
            ' IUN (%CP) at row 33 is tagged IUN Ross. The tag is its own literal and is not built
            ' from the caption key.
            .Rows(rCount).Tag = "IUN Ross"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Acetic (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Acetic") & " " & RM.GetString("(%DM)")
            ' The organic acids Acetic, Propionic, Butyric, Lactic and Other OAs take rows 34 to
            ' 38, all in %DM.
            .Rows(rCount).Tag = "Acetic"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Propionic (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Propionic") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Propionic"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Butyric (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Butyric") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Butyric"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Lactic (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Lactic") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Lactic"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'OtherOas (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Other OAs") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "OtherOas"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Sugar (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Sugar") & " " & RM.GetString("(%DM)")
            ' Sugar is row 39, Starch row 40 and Soluble Fiber row 41.
            .Rows(rCount).Tag = "Sugar"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Starch (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Starch") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Starch"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Soluble Fiber (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Soluble Fiber") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Soluble Fiber"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'ADF (%DM)
            .Cells(rCount, 0).Text = RM.GetString("ADF") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "ADF"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'NDF (%DM)
            .Cells(rCount, 0).Text = RM.GetString("aNDFom") & " " & RM.GetString("(%DM)")
            ' The NDF row at 43 shows the caption key aNDFom but keeps the tag NDF, so here the
            ' caption and the tag name different strings.
            .Rows(rCount).Tag = "NDF"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'CHO-B1 kd (Starch)
            .Cells(rCount, 0).Text = "CHO-B1 kd " & RM.GetString("(%/hr)") & "  " & RM.GetString("(Starch)")
            ' The caption starts with the literal CHO-B1 kd rather than a lookup, so that part
            ' reads the same in every language. Only (%/hr) and (Starch) are looked up, and two
            ' spaces separate the unit from the note.
            .Rows(rCount).Tag = "CHO-B1 kd (%/hr)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'CHO-B3 kd/Avail. NDF
            Dim Feed_Preview_Columns_Visible As Boolean
            ' These six locals serve only the CHO-B3 kd row. Together they decide whether row 45
            ' becomes a plain caption or an unlocked push button.
            Dim Feed_Text_Columns_Visible As Boolean
            Dim Feed_Password_Columns_Visible As Boolean
            Dim unlckCHOB3_kd As Boolean
            Dim nothiddenCHOB3_kd As Boolean
            Dim pwprntCHOB3_kd As Boolean
            ' curValues chooses which record's flags apply. Exactly the string Feed reads Fd; any
            ' other value, including Nothing, reads Comp. Apart from the object they read, the two
            ' branches are identical.
            If curValues = "Feed" Then
                ' Unlockable is copied unchanged into the preview flag, which later becomes the
                ' first of the three tests.
                Feed_Preview_Columns_Visible = Fd.Unlockable
                ' An empty password leaves the password flag False. In Visual Basic string
                ' comparison, a Nothing string also equals the empty string, so Nothing takes this
                ' branch too.
                If Fd.Password = "" Then
                    Feed_Password_Columns_Visible = False
                ElseIf Feed_Password_Present(Fd.Password) Then
                    Feed_Password_Columns_Visible = False
                Else
                    Feed_Password_Columns_Visible = True
                End If
                ' The text flag is False only when the record is unlockable and My.Settings.UserID
                ' equals its Source. Every other combination sets it True.
                If (Feed_Preview_Columns_Visible = True) Then
                    If (My.Settings.UserID = Fd.Source) Then
                        Feed_Text_Columns_Visible = False
                    Else
                        Feed_Text_Columns_Visible = True
                    End If
                Else
                    Feed_Text_Columns_Visible = True
                End If

            Else
                ' Same three decisions as the Feed branch, read from Comp.Unlockable,
                ' Comp.Password and Comp.Source.
                Feed_Preview_Columns_Visible = Comp.Unlockable
                If Comp.Password = "" Then
                    Feed_Password_Columns_Visible = False
                ElseIf Feed_Password_Present(Comp.Password) Then
                    Feed_Password_Columns_Visible = False
                Else
                    Feed_Password_Columns_Visible = True
                End If
                If (Feed_Preview_Columns_Visible = True) Then
                    If (My.Settings.UserID = Comp.Source) Then
                        Feed_Text_Columns_Visible = False
                    Else
                        Feed_Text_Columns_Visible = True
                    End If
                Else
                    Feed_Text_Columns_Visible = True
                End If
            End If

            ' The three results are copied into the locals the test below reads. The copy changes
            ' no value.
            unlckCHOB3_kd = Feed_Preview_Columns_Visible
            pwprntCHOB3_kd = Feed_Password_Columns_Visible
            nothiddenCHOB3_kd = Feed_Text_Columns_Visible

            ' The caption branch runs when any one of the three conditions holds. Example:
            ' Unlockable True, an empty password and UserID equal to Source give unlck True,
            ' pwprnt False and nothidden False, so every test fails and the Else branch builds a
            ' button. Change only Source to a different user and nothidden becomes True, which
            ' gives the caption instead.
            If unlckCHOB3_kd = False Or pwprntCHOB3_kd = True Or nothiddenCHOB3_kd = True Then
                ' The caption variant adds Avail. NDF in square brackets after the unit. The
                ' button variant's text leaves it out.
                .Cells(rCount, 0).Text = RM.GetString("CHO-B3 kd") & " " & RM.GetString("(%/hr)") & "  [" & RM.GetString("Avail. NDF") & "]"
                ' Both variants use the tag CHO_B3_kd and row 45, so the section indexes and the
                ' 270-row total do not depend on which branch runs.
                .Rows(rCount).Tag = "CHO_B3_kd"
                .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
                .Cells(rCount, 0).CellType = gTxtCellType
                rCount += 1
            Else
                Dim bt23user As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
                ' With TwoState False this is a plain push button that springs back, unlike the
                ' section buttons. It gets no Value and no alignment setting.
                bt23user.TwoState = False
                bt23user.Text = RM.GetString("CHO-B3 kd") & " " & RM.GetString("(%/hr)")
                .Cells(rCount, 0).CellType = bt23user
                .Rows(rCount).Tag = "CHO_B3_kd"
                ' Left unlocked so the push button stays clickable after column 0 is locked at the
                ' end.
                .Cells(rCount, 0).Locked = False
                ' CHOB3_kd_Row is assigned only on this path. When the caption branch runs, the
                ' field keeps whatever value it had before the call.
                CHOB3_kd_Row = rCount
                rCount += 1
            End If

            'uNDF (%DM)
            .Cells(rCount, 0).Text = RM.GetString("uNDF") & " " & RM.GetString("(%DM)")
            ' uNDF follows at row 46 whichever CHO-B3 variant was written.
            .Rows(rCount).Tag = "uNDF"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'dStarch2 (%Starch)
            .Cells(rCount, 0).Text = RM.GetString("dStarch2") & " " & RM.GetString("(%Starch)")
            ' dStarch2 and dStarch7, rows 47 and 48, are the only rows measured as a share of
            ' starch, through the unit key (%Starch).
            .Rows(rCount).Tag = "dStarch2"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'dStarch7 (%Starch)
            .Cells(rCount, 0).Text = RM.GetString("dStarch7") & " " & RM.GetString("(%Starch)")
            .Rows(rCount).Tag = "dStarch7"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'pef (%)
            .Cells(rCount, 0).Text = RM.GetString("pef") & " " & RM.GetString("(%)")
            ' pef at row 49 uses the plain (%) unit key, like DM at row 22.
            .Rows(rCount).Tag = "pef"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Lignin (%NDF)
            .Cells(rCount, 0).Text = RM.GetString("Lignin") & " " & RM.GetString("(%NDF)")
            ' Lignin appears twice: as (%NDF) tagged Lignin at row 50, and as (%DM) tagged
            ' Lignin_DM at row 51.
            .Rows(rCount).Tag = "Lignin"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Lignin (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Lignin") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Lignin_DM"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Ash (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Ash") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Ash"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'EE (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Ether Extract") & " " & RM.GetString("(%DM)")
            ' The caption key is Ether Extract while the tag is EE. The row is 53.
            .Rows(rCount).Tag = "EE"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'TFA % of EE
            .Cells(rCount, 0).Text = RM.GetString("TFA") & " " & RM.GetString("(%EE)")
            ' TFA (%EE) is row 54 with tag TFA_EE. The first fatty-acid row, 145, writes the same
            ' caption and tag again, so that tag appears on two rows of the sheet.
            .Rows(rCount).Tag = "TFA_EE"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'NEl/lb
            If My.Settings.EnergyUnits = "Mcal" Then
                ' Energy captions pick one of four units from two settings. EnergyUnits exactly
                ' Mcal gives Mcal/kg when Metric is True and Mcal/lb otherwise; any other
                ' EnergyUnits value gives MJ/kg or MJ/lb by the same Metric test. Example:
                ' EnergyUnits MJ with Metric False gives NEl_3X (MJ/lb).
                If My.Settings.Metric = True Then
                    .Cells(rCount, 0).Text = RM.GetString("NEl_3X") & " (" & RM.GetString("Mcal/kg") & ")"
                Else
                    .Cells(rCount, 0).Text = RM.GetString("NEl_3X") & " (" & RM.GetString("Mcal/lb") & ")"
                End If
            Else
                If My.Settings.Metric = True Then
                    .Cells(rCount, 0).Text = RM.GetString("NEl_3X") & " (" & RM.GetString("MJ/kg") & ")"
                Else
                    .Cells(rCount, 0).Text = RM.GetString("NEl_3X") & " (" & RM.GetString("MJ/lb") & ")"
                End If
            End If
            ' The tag stays NEl_3X for all four unit variants, unlike Density, whose tag carries
            ' its unit.
            .Rows(rCount).Tag = "NEl_3X"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'TSI (%DM)
            .Cells(rCount, 0).Text = RM.GetString("TSI") & " " & RM.GetString("(%DM)")
            ' TSI is row 56.
            .Rows(rCount).Tag = "TSI"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Mass Check
            .Cells(rCount, 0).Text = RM.GetString("Mass Check")
            ' Mass Check has no unit suffix and is the last common-edits row, 57.
            .Rows(rCount).Tag = "Mass Check"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            ' CE_End = 58 - 1 = 57, so the section covers rows 22 to 57, thirty-six rows.
            CE_End = rCount - 1


            'Button to Show Minerals/Vitamins
            Dim bt4CellType As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ' Minerals and vitamins button, built like the earlier section buttons.
            bt4CellType.TwoState = True
            bt4CellType.Text = RM.GetString("Show Min/Vit")
            bt4CellType.TextDown = RM.GetString("Hide Min/Vit")
            .Cells(rCount, 0).CellType = bt4CellType
            ' Seeded from My.Settings.Show_MinVit. The button sits at row 58.
            .Cells(rCount, 0).Value = My.Settings.Show_MinVit
            .Cells(rCount, 0).Locked = False
            ' MV_Button = 58, and MV_Start becomes 59 after the advance.
            MV_Button = rCount
            rCount += 1
            MV_Start = rCount
            'Ca (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Ca") & " " & RM.GetString("(%DM)")
            ' The macro minerals Ca to Cl, rows 59 to 65, use (%DM). The trace minerals Fe to I,
            ' rows 66 to 72, use (ppm). Each caption pairs an element key with a unit key looked
            ' up on its own.
            .Rows(rCount).Tag = "Ca"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'P (%DM)
            .Cells(rCount, 0).Text = RM.GetString("P") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "P"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Mg (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Mg") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Mg"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'K (%DM)
            .Cells(rCount, 0).Text = RM.GetString("K") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "K"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'S (%DM)
            .Cells(rCount, 0).Text = RM.GetString("S") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "S"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Na (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Na") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Na"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Cl (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Cl") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Cl"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Fe (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Fe") & " " & RM.GetString("(ppm)")
            ' Fe at row 66 is the first ppm row of this section.
            .Rows(rCount).Tag = "Fe"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Zn (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Zn") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Zn"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Cu (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Cu") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Cu"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Mn (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Mn") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Mn"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Se (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Se") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Se"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Co (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Co") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Co"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'I (ppm)
            .Cells(rCount, 0).Text = RM.GetString("I") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "I"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Vit-A (KIU/kg)
            If My.Settings.Metric = True Then
                ' Vitamins A, D and E, rows 73 to 75, switch only their per-mass unit with Metric:
                ' per kg when True, per lb otherwise. A and D use KIU and E uses IU, and their
                ' tags VitA, VitD and VitE never change.
                .Cells(rCount, 0).Text = RM.GetString("Vit-A") & " (" & RM.GetString("KIU/kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("Vit-A") & " (" & RM.GetString("KIU/lb") & ")"
            End If
            .Rows(rCount).Tag = "VitA"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Vit-D (KIU/kg)
            If My.Settings.Metric = True Then
                .Cells(rCount, 0).Text = RM.GetString("Vit-D") & " (" & RM.GetString("KIU/kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("Vit-D") & " (" & RM.GetString("KIU/lb") & ")"
            End If
            .Rows(rCount).Tag = "VitD"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Vit-E (IU/kg)
            If My.Settings.Metric = True Then
                .Cells(rCount, 0).Text = RM.GetString("Vit-E") & " (" & RM.GetString("IU/kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("Vit-E") & " (" & RM.GetString("IU/lb") & ")"
            End If
            .Rows(rCount).Tag = "VitE"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Niacin  (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Niacin") & " " & RM.GetString("(%DM)")
            ' From Niacin at row 76 on, no caption in this section depends on a setting.
            .Rows(rCount).Tag = "Niacin"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Biotin  (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Biotin") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Biotin"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Choline  (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Choline") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Choline"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Chromium  (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Chromium") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Chromium"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Menadione  (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Menadione") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Menadione"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Vit_C  (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Vit. C") & " " & RM.GetString("(ppm)")
            ' The caption key Vit. C contains a period and a space, while the tag is Vit_C. Vit.
            ' B-12 at row 86 is tagged Vit_B12 the same way.
            .Rows(rCount).Tag = "Vit_C"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Riboflavin  (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Riboflavin") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Riboflavin"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'PantothenicAcid  (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Pantothenic Acid") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "PantothenicAcid"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Pyridoxine  (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Pyridoxine") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Pyridoxine"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Folic Acid  (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Folic Acid") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "FolicAcid"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'VitaminB12  (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Vit. B-12") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Vit_B12"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Org_Chromium  (%Chromium)
            .Cells(rCount, 0).Text = RM.GetString("Organic Chromium") & " " & RM.GetString("(%Chromium)")
            ' The organic rows, 87 to 93, are each measured as a percentage of the matching
            ' element, for example Organic Zinc (%Zn), not of DM.
            .Rows(rCount).Tag = "Org_Chromium"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Org_Zinc (%Zn)
            .Cells(rCount, 0).Text = RM.GetString("Organic Zinc") & " " & RM.GetString("(%Zn)")
            .Rows(rCount).Tag = "Org_Zinc"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Org_Copper  (%Cu)
            .Cells(rCount, 0).Text = RM.GetString("Organic Copper") & " " & RM.GetString("(%Cu)")
            .Rows(rCount).Tag = "Org_Copper"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Org_Manganese  (%Mn)
            .Cells(rCount, 0).Text = RM.GetString("Organic Manganese") & " " & RM.GetString("(%Mn)")
            .Rows(rCount).Tag = "Org_Manganese"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Org_Selenium  (%Se)
            .Cells(rCount, 0).Text = RM.GetString("Organic Selenium") & " " & RM.GetString("(%Se)")
            .Rows(rCount).Tag = "Org_Selenium"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Org_Cobalt  (%Co)
            .Cells(rCount, 0).Text = RM.GetString("Organic Cobalt") & " " & RM.GetString("(%Co)")
            .Rows(rCount).Tag = "Org_Cobalt"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Organic_Fe  (%Fe)
            .Cells(rCount, 0).Text = RM.GetString("Organic Iron") & " " & RM.GetString("(%Fe)")
            ' Organic iron is tagged Organic_Fe, while the other organic rows use an Org_ prefix
            ' with the element's full name.
            .Rows(rCount).Tag = "Organic_Fe"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Carotene  (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Carotene") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Carotene"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Beta_Carotene  (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Beta Carotene") & " " & RM.GetString("(%DM)")
            ' Carotene at row 94 is in ppm while Beta Carotene at row 95 is in %DM.
            .Rows(rCount).Tag = "Beta_Carotene"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Thiamine  (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Thiamine") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Thiamine"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Natural_Vit_E  (%E)
            .Cells(rCount, 0).Text = RM.GetString("Natural Vit E") & " " & RM.GetString("(%E)")
            .Rows(rCount).Tag = "Natural_Vit_E"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Molybdenum  (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Molybdenum") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Molybdenum"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'P_Avail  (%DM)
            .Cells(rCount, 0).Text = RM.GetString("P Available") & " " & RM.GetString("(%DM)")
            ' P Available at row 99 is tagged P_Avail and is the last mineral and vitamin row.
            .Rows(rCount).Tag = "P_Avail"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            ' MV_End = 100 - 1 = 99, so the section covers rows 59 to 99, forty-one rows.
            MV_End = rCount - 1


            'Button to Show Additives
            Dim bt5CellType As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ' Additives button, built like the earlier section buttons.
            bt5CellType.TwoState = True
            bt5CellType.Text = RM.GetString("Show Additives")
            bt5CellType.TextDown = RM.GetString("Hide Additives")
            .Cells(rCount, 0).CellType = bt5CellType
            ' Seeded from My.Settings.Show_Additives.
            .Cells(rCount, 0).Value = My.Settings.Show_Additives
            .Cells(rCount, 0).Locked = False
            ' ADD_Button = 100, and ADD_Start becomes 101.
            ADD_Button = rCount
            rCount += 1
            ADD_Start = rCount
            'Monensin (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Monensin") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Monensin"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Lasalocid (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Lasalocid") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Lasalocid"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Decoquinate (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Decoquinate") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Decoquinate"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Yeast (10^6 cfu/kg)
            .Cells(rCount, 0).Text = RM.GetString("Yeast") & " " & RM.GetString("(10^6 cfu/kg)")
            ' Yeast at row 104 uses the unit key (10^6 cfu/kg). Units in this section are chosen
            ' row by row among ppm, cfu/kg, act/kg, %DM and g/kg, and none depends on Metric.
            .Rows(rCount).Tag = "Yeast"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Beta Agonist (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Beta Agonist") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Beta Agonist"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Virginiamycin (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Virginiamycin") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Virginiamycin"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Aureomycin (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Aureomycin") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Aureomycin"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Chlortetracycline (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Chlortetracycline") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Chlortetracycline"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Oxytetracycline (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Oxytetracycline") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Oxytetracycline"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Salinomycin (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Salinomycin") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Salinomycin"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Zinc Bacitracin (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Zinc Bacitracin") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Zinc Bacitracin"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Enzymes (act/kg)
            .Cells(rCount, 0).Text = RM.GetString("Enzymes") & " " & RM.GetString("(act/kg)")
            ' Enzymes and Toxin Binders, rows 112 and 113, share the unit key (act/kg).
            .Rows(rCount).Tag = "Enzymes"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Toxin Binders (act/kg)
            .Cells(rCount, 0).Text = RM.GetString("Toxin Binders") & " " & RM.GetString("(act/kg)")
            .Rows(rCount).Tag = "Toxin Binders"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Flavor (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Flavor") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Flavor"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Amprolium (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Amprolium") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Amprolium"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Bambermycin (g/kg)
            .Cells(rCount, 0).Text = RM.GetString("Bambermycin") & " " & RM.GetString("(g/kg)")
            ' Bambermycin at row 116 uses (g/kg), as do Neomycin Base, Tylosin, Tilmicosin and
            ' Zilpaterol further down.
            .Rows(rCount).Tag = "Bambermycin"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Fenbendazole (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Fenbendazole") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Fenbendazole"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'MGA (ppm)
            .Cells(rCount, 0).Text = RM.GetString("MGA") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "MGA"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Neomycin_Base (g/kg)
            .Cells(rCount, 0).Text = RM.GetString("Neomycin Base") & " " & RM.GetString("(g/kg)")
            .Rows(rCount).Tag = "Neomycin_Base"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Rabon (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Rabon") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Rabon"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Rumatel (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Rumatel") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Rumatel"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Tylosin (g/kg)
            .Cells(rCount, 0).Text = RM.GetString("Tylosin") & " " & RM.GetString("(g/kg)")
            .Rows(rCount).Tag = "Tylosin"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Tilmicosin (g/kg)
            .Cells(rCount, 0).Text = RM.GetString("Tilmicosin") & " " & RM.GetString("(g/kg)")
            .Rows(rCount).Tag = "Tilmicosin"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'EDDI (ppm)
            .Cells(rCount, 0).Text = RM.GetString("EDDI") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "EDDI"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Altosid (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Altosid") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Altosid"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Clarifly (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Clarifly") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Clarifly"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Zilpaterol (g/kg)
            .Cells(rCount, 0).Text = RM.GetString("Zilpaterol") & " " & RM.GetString("(g/kg)")
            .Rows(rCount).Tag = "Zilpaterol"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'BMD (ppm)
            .Cells(rCount, 0).Text = RM.GetString("BMD") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "BMD"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Sulfamethazine (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Sulfamethazine") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Sulfamethazine"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Laidlomycin (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Laidlomycin") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Laidlomycin"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Poloxalene (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Poloxalene") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Poloxalene"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Ractopamine (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Ractopamine") & " " & RM.GetString("(ppm)")
            ' Ractopamine at row 132 is the last additive row.
            .Rows(rCount).Tag = "Ractopamine"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1
            ' ADD_End = 133 - 1 = 132, so the section covers rows 101 to 132, thirty-two rows.
            ADD_End = rCount - 1


            'Button to Show Amino Acids
            Dim bt6CellType As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ' Amino-acid button, built like the earlier section buttons.
            bt6CellType.TwoState = True
            bt6CellType.Text = RM.GetString("Show Amino Acids")
            bt6CellType.TextDown = RM.GetString("Hide Amino Acids")
            .Cells(rCount, 0).CellType = bt6CellType
            ' Seeded from My.Settings.Show_AminoAcids.
            .Cells(rCount, 0).Value = My.Settings.Show_AminoAcids
            .Cells(rCount, 0).Locked = False
            ' AA_Button = 133, and AA_Start becomes 134.
            AA_Button = rCount
            rCount += 1
            AA_Start = rCount
            'MET (%CP)
            .Cells(rCount, 0).Text = RM.GetString("MET") & " " & RM.GetString("(%CP)")
            ' Amino-acid caption keys are upper case, such as MET, while the tags are capitalized
            ' words, such as Met. All ten rows are in %CP.
            .Rows(rCount).Tag = "Met"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'LYS (%CP)
            .Cells(rCount, 0).Text = RM.GetString("LYS") & " " & RM.GetString("(%CP)")
            .Rows(rCount).Tag = "Lys"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'ARG (%CP)
            .Cells(rCount, 0).Text = RM.GetString("ARG") & " " & RM.GetString("(%CP)")
            .Rows(rCount).Tag = "Arg"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'THR (%CP)
            .Cells(rCount, 0).Text = RM.GetString("THR") & " " & RM.GetString("(%CP)")
            .Rows(rCount).Tag = "Thr"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'LEU (%CP)
            .Cells(rCount, 0).Text = RM.GetString("LEU") & " " & RM.GetString("(%CP)")
            .Rows(rCount).Tag = "Leu"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'ILE (%CP)
            .Cells(rCount, 0).Text = RM.GetString("ILE") & " " & RM.GetString("(%CP)")
            .Rows(rCount).Tag = "Ile"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'VAL (%CP)
            .Cells(rCount, 0).Text = RM.GetString("VAL") & " " & RM.GetString("(%CP)")
            .Rows(rCount).Tag = "Val"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'HIS (%CP)
            .Cells(rCount, 0).Text = RM.GetString("HIS") & " " & RM.GetString("(%CP)")
            .Rows(rCount).Tag = "His"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'PHE (%CP)
            .Cells(rCount, 0).Text = RM.GetString("PHE") & " " & RM.GetString("(%CP)")
            .Rows(rCount).Tag = "Phe"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'TRP (%CP)
            .Cells(rCount, 0).Text = RM.GetString("TRP") & " " & RM.GetString("(%CP)")
            ' Trp at row 143 closes the amino-acid list.
            .Rows(rCount).Tag = "Trp"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1
            ' AA_End = 144 - 1 = 143, so the section covers ten rows, 134 to 143.
            AA_End = rCount - 1


            'Button to Show Fatty Acids
            Dim bt7CellType As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ' Fatty-acid button, built like the earlier section buttons.
            bt7CellType.TwoState = True
            bt7CellType.Text = RM.GetString("Show Fatty Acids")
            bt7CellType.TextDown = RM.GetString("Hide Fatty Acids")
            .Cells(rCount, 0).CellType = bt7CellType
            ' Seeded from My.Settings.Show_FattyAcids.
            .Cells(rCount, 0).Value = My.Settings.Show_FattyAcids
            .Cells(rCount, 0).Locked = False
            ' FA_Button = 144, and FA_Start becomes 145.
            FA_Button = rCount
            rCount += 1
            FA_Start = rCount

            'TFA (%EE)
            .Cells(rCount, 0).Text = RM.GetString("TFA") & " " & RM.GetString("(%EE)")
            ' Row 145 repeats the caption and the TFA_EE tag of row 54 in the common-edits
            ' section.
            .Rows(rCount).Tag = "TFA_EE"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Glycerol (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Glycerol") & " " & RM.GetString("(%DM)")
            ' Glycerol at row 146 is in %DM, while the chain-length rows that follow are in %TFA.
            .Rows(rCount).Tag = "Glycerol"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'C12:0 (%TFA)
            .Cells(rCount, 0).Text = RM.GetString("C12:0") & " " & RM.GetString("(%TFA)")
            ' Fatty-acid tags replace the colon in names such as C12:0 with an underscore, giving
            ' C12_0. The cis and trans forms of C18:1 add _Cis or _Trans.
            .Rows(rCount).Tag = "C12_0"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'C14:0 (%TFA)
            .Cells(rCount, 0).Text = RM.GetString("C14:0") & " " & RM.GetString("(%TFA)")
            .Rows(rCount).Tag = "C14_0"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'C16:0 (%TFA)
            .Cells(rCount, 0).Text = RM.GetString("C16:0") & " " & RM.GetString("(%TFA)")
            .Rows(rCount).Tag = "C16_0"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'C16:1 (%TFA)
            .Cells(rCount, 0).Text = RM.GetString("C16:1") & " " & RM.GetString("(%TFA)")
            .Rows(rCount).Tag = "C16_1"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'C18:0 (%TFA)
            .Cells(rCount, 0).Text = RM.GetString("C18:0") & " " & RM.GetString("(%TFA)")
            .Rows(rCount).Tag = "C18_0"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'C18:1_Trans (%TFA)
            .Cells(rCount, 0).Text = RM.GetString("C18:1 Trans") & " " & RM.GetString("(%TFA)")
            .Rows(rCount).Tag = "C18_1_Trans"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'C18:1_Cis (%TFA)
            .Cells(rCount, 0).Text = RM.GetString("C18:1 Cis") & " " & RM.GetString("(%TFA)")
            .Rows(rCount).Tag = "C18_1_Cis"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'C18:2 (%TFA)
            .Cells(rCount, 0).Text = RM.GetString("C18:2") & " " & RM.GetString("(%TFA)")
            .Rows(rCount).Tag = "C18_2"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'C18:3 (%TFA)
            .Cells(rCount, 0).Text = RM.GetString("C18:3") & " " & RM.GetString("(%TFA)")
            .Rows(rCount).Tag = "C18_3"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'OtherLipid (%TFA)
            .Cells(rCount, 0).Text = RM.GetString("Other Lipid") & " " & RM.GetString("(%TFA)")
            ' The caption key is Other Lipid with a space, and the tag keeps that space.
            .Rows(rCount).Tag = "Other Lipid"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'DHA (%TFA)
            .Cells(rCount, 0).Text = RM.GetString("DHA") & " " & RM.GetString("(%TFA)")
            .Rows(rCount).Tag = "DHA"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'EPA (%DM)
            .Cells(rCount, 0).Text = RM.GetString("EPA") & " " & RM.GetString("(%DM)")
            ' EPA at row 158 is in %DM, while DHA and the chain-length rows before it are in %TFA.
            .Rows(rCount).Tag = "EPA"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1
            ' FA_End = 159 - 1 = 158, so the section covers fourteen rows, 145 to 158.
            FA_End = rCount - 1

            'Button to Show Rates
            Dim bt8CellType As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ' Rates button, built like the earlier section buttons.
            bt8CellType.TwoState = True
            bt8CellType.Text = RM.GetString("Show Rates")
            bt8CellType.TextDown = RM.GetString("Hide Rates")
            .Cells(rCount, 0).CellType = bt8CellType
            ' Seeded from My.Settings.Show_Rates.
            .Cells(rCount, 0).Value = My.Settings.Show_Rates
            .Cells(rCount, 0).Locked = False
            ' RATES_Button = 159, and RATES_Start becomes 160.
            RATES_Button = rCount
            rCount += 1
            RATES_Start = rCount
            'CHO-A1 kd
            .Cells(rCount, 0).Text = RM.GetString("CHO-A1 kd") & " " & RM.GetString("(%/hr)") & "  " & RM.GetString("(VFA)")
            ' Rate captions have three parts: the rate name, the (%/hr) unit and a note in
            ' parentheses such as (VFA), with two spaces before the note. The tags keep the rate
            ' name and unit but leave out the note.
            .Rows(rCount).Tag = "CHO-A1 kd (%/hr)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'CHO-A2 kd
            .Cells(rCount, 0).Text = RM.GetString("CHO-A2 kd") & " " & RM.GetString("(%/hr)") & "  " & RM.GetString("(Lactic)")
            .Rows(rCount).Tag = "CHO-A2 kd (%/hr)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'CHO-A3 kd
            .Cells(rCount, 0).Text = RM.GetString("CHO-A3 kd") & " " & RM.GetString("(%/hr)") & "  " & RM.GetString("(OOA's)")
            .Rows(rCount).Tag = "CHO-A3 kd (%/hr)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'CHO-A4 kd
            .Cells(rCount, 0).Text = RM.GetString("CHO-A4 kd") & " " & RM.GetString("(%/hr)") & "  " & RM.GetString("(Sugar)")
            .Rows(rCount).Tag = "CHO-A4 kd (%/hr)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Rate_B2
            .Cells(rCount, 0).Text = "CHO-B2 kd " & RM.GetString("(%/hr)") & "  " & RM.GetString("(Sol. Fiber)")
            ' CHO-B2 at row 164 and CHO-C at row 165 begin with literal English text rather than a
            ' lookup, like CHO-B1 in the common-edits section.
            .Rows(rCount).Tag = "CHO-B2 kd (%/hr)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Rate_C (Lignin*2.4)
            .Cells(rCount, 0).Text = "CHO-C kd " & RM.GetString("(%/hr)") & "  " & RM.GetString("(Lignin * 2.4)")
            .Rows(rCount).Tag = "CHO-C kd (%/hr)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Prt-A1 kd
            .Cells(rCount, 0).Text = "Prt-A1 kd " & RM.GetString("(%/hr)") & "  (" & RM.GetString("Ammonia") & ")"
            ' In the protein rates, caption and tag names are offset: the Prt-A1 caption carries
            ' the tag Prt-A kd (%/hr), Prt-A2 carries Prt-B1 kd (%/hr), Prt-B1 carries Prt-B2 kd
            ' (%/hr) and Prt-B2 carries Prt-B3 kd (%/hr). Only Prt-C has matching names. The
            ' intestinal-digestibility rows pair their protein captions and tags the same way.
            .Rows(rCount).Tag = "Prt-A kd (%/hr)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Prt-A2 kd
            .Cells(rCount, 0).Text = "Prt-A2 kd " & RM.GetString("(%/hr)") & "  " & RM.GetString("(Rapidly Deg.)")
            .Rows(rCount).Tag = "Prt-B1 kd (%/hr)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Prt-B1 kd
            .Cells(rCount, 0).Text = "Prt-B1 kd " & RM.GetString("(%/hr)") & "  " & RM.GetString("(Moderately Deg.)")
            .Rows(rCount).Tag = "Prt-B2 kd (%/hr)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Prt-B2 kd
            .Cells(rCount, 0).Text = "Prt-B2 kd " & RM.GetString("(%/hr)") & "  " & RM.GetString("(Slowly Deg.)")
            .Rows(rCount).Tag = "Prt-B3 kd (%/hr)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Prt-C kd
            .Cells(rCount, 0).Text = "Prt-C kd " & RM.GetString("(%/hr)") & "  " & RM.GetString("(Unavailable)")
            .Rows(rCount).Tag = "Prt-C kd (%/hr)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1
            ' RATES_End = 171 - 1 = 170, so the section covers eleven rows, 160 to 170.
            RATES_End = rCount - 1


            'Button to Show Min/Vit Bio-availabilities
            Dim bt9CellType As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ' Bioavailability button, built like the earlier section buttons.
            bt9CellType.TwoState = True
            bt9CellType.Text = RM.GetString("Show Min/Vit Bioavailabilities")
            bt9CellType.TextDown = RM.GetString("Hide Min/Vit Bioavailabilities")
            .Cells(rCount, 0).CellType = bt9CellType
            ' Seeded from My.Settings.Show_MinVit_BioAvailabilities.
            .Cells(rCount, 0).Value = My.Settings.Show_MinVit_BioAvailabilities
            .Cells(rCount, 0).Locked = False
            ' MVBA_Button = 171, and MVBA_Start becomes 172.
            MVBA_Button = rCount
            rCount += 1
            MVBA_Start = rCount
            'Ca Bioavailability(g/g)
            .Cells(rCount, 0).Text = "Ca Bioavailability (g/g)"
            ' Bioavailability captions are literal English strings with no RM.GetString call, so
            ' they are never translated, and each tag is the same string as its caption.
            .Rows(rCount).Tag = "Ca Bioavailability (g/g)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'P Bioavailability (g/g)
            .Cells(rCount, 0).Text = "P Bioavailability (g/g)"
            .Rows(rCount).Tag = "P Bioavailability (g/g)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Mg Bioavailability (g/g)
            .Cells(rCount, 0).Text = "Mg Bioavailability (g/g)"
            .Rows(rCount).Tag = "Mg Bioavailability (g/g)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'K Bioavailability (g/g)
            .Cells(rCount, 0).Text = "K Bioavailability (g/g)"
            .Rows(rCount).Tag = "K Bioavailability (g/g)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'S Bioavailability (g/g)
            .Cells(rCount, 0).Text = "S Bioavailability (g/g)"
            .Rows(rCount).Tag = "S Bioavailability (g/g)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Na Bioavailability (g/g)
            .Cells(rCount, 0).Text = "Na Bioavailability (g/g)"
            .Rows(rCount).Tag = "Na Bioavailability (g/g)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Cl Bioavailability (g/g)
            .Cells(rCount, 0).Text = "Cl Bioavailability (g/g)"
            .Rows(rCount).Tag = "Cl Bioavailability (g/g)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Fe Bioavailability (mg/mg)
            .Cells(rCount, 0).Text = "Fe Bioavailability (mg/mg)"
            ' From Fe at row 179, the ratio unit changes from g/g to mg/mg. The vitamins at rows
            ' 186 to 188 use IU/IU.
            .Rows(rCount).Tag = "Fe Bioavailability (mg/mg)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Zn Bioavailability (mg/mg)
            .Cells(rCount, 0).Text = "Zn Bioavailability (mg/mg)"
            .Rows(rCount).Tag = "Zn Bioavailability (mg/mg)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Cu Bioavailability (mg/mg)
            .Cells(rCount, 0).Text = "Cu Bioavailability (mg/mg)"
            .Rows(rCount).Tag = "Cu Bioavailability (mg/mg)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Mn Bioavailability (mg/mg)
            .Cells(rCount, 0).Text = "Mn Bioavailability (mg/mg)"
            .Rows(rCount).Tag = "Mn Bioavailability (mg/mg)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Se Bioavailability (mg/mg)
            .Cells(rCount, 0).Text = "Se Bioavailability (mg/mg)"
            .Rows(rCount).Tag = "Se Bioavailability (mg/mg)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Co Bioavailability (mg/mg)
            .Cells(rCount, 0).Text = "Co Bioavailability (mg/mg)"
            .Rows(rCount).Tag = "Co Bioavailability (mg/mg)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'I Bioavailability (mg/mg)
            .Cells(rCount, 0).Text = "I Bioavailability (mg/mg)"
            .Rows(rCount).Tag = "I Bioavailability (mg/mg)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Vit-A Bioavailability (IU/IU)
            .Cells(rCount, 0).Text = "Vit-A Bioavailability (IU/IU)"
            .Rows(rCount).Tag = "Vit-A Bioavailability (IU/IU)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Vit-D Bioavailability (IU/IU)
            .Cells(rCount, 0).Text = "Vit-D Bioavailability (IU/IU)"
            .Rows(rCount).Tag = "Vit-D Bioavailability (IU/IU)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Vit-E Bioavailability (IU/IU)
            .Cells(rCount, 0).Text = "Vit-E Bioavailability (IU/IU)"
            .Rows(rCount).Tag = "Vit-E Bioavailability (IU/IU)"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1
            ' MVBA_End = 189 - 1 = 188, so the section covers seventeen rows, 172 to 188.
            MVBA_End = rCount - 1


            'Button to Show Intestinal Digestibilities
            Dim bt10CellType As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ' Intestinal-digestibility button, built like the earlier section buttons.
            bt10CellType.TwoState = True
            bt10CellType.Text = RM.GetString("Show Intestinal Digestibilities")
            bt10CellType.TextDown = RM.GetString("Hide Intestinal Digestibilities")
            .Cells(rCount, 0).CellType = bt10CellType
            ' Seeded from My.Settings.Show_IntestinalDigestibilities.
            .Cells(rCount, 0).Value = My.Settings.Show_IntestinalDigestibilities
            .Cells(rCount, 0).Locked = False
            ' ID_Button = 189, and ID_Start becomes 190.
            ID_Button = rCount
            rCount += 1
            ID_Start = rCount
            'CHO-A1 ID (%DM)
            .Cells(rCount, 0).Text = "CHO-A1 ID " & RM.GetString("(%DM)")
            ' Each caption here is a literal name plus ID, then a looked-up (%DM). The tags use
            ' underscores, as in CHO_A1_ID.
            .Rows(rCount).Tag = "CHO_A1_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'CHO-A2 ID (%DM)
            .Cells(rCount, 0).Text = "CHO-A2 ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "CHO_A2_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'CHO-A3 ID (%DM)
            .Cells(rCount, 0).Text = "CHO-A3 ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "CHO_A3_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'CHO-A4 ID (%DM)
            .Cells(rCount, 0).Text = "CHO-A4 ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "CHO_A4_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'CHO-B1 ID (%DM)
            .Cells(rCount, 0).Text = "CHO-B1 ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "CHO_B1_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'CHO-B2 ID (%DM)
            .Cells(rCount, 0).Text = "CHO-B2 ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "CHO_B2_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'CHO-B3 ID (%DM)
            .Cells(rCount, 0).Text = "CHO-B3 ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "CHO_B3_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'CHO_C_ID (%DM)
            .Cells(rCount, 0).Text = "CHO-C ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "CHO_C_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Prot_A_ID (%DM)
            .Cells(rCount, 0).Text = "Prt-A1 ID " & RM.GetString("(%DM)")
            ' Protein rows 198 to 202 pair captions and tags as the rate rows do: the Prt-A1
            ' caption has Prot_A_ID, Prt-A2 has Prot_B1_ID, Prt-B1 has Prot_B2_ID, Prt-B2 has
            ' Prot_B3_ID, and Prt-C has Prot_C_ID.
            .Rows(rCount).Tag = "Prot_A_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Prot_B1_ID (%DM)
            .Cells(rCount, 0).Text = "Prt-A2 ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Prot_B1_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Prot_B2_ID (%DM)
            .Cells(rCount, 0).Text = "Prt-B1 ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Prot_B2_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Prot_B3_ID (%DM)
            .Cells(rCount, 0).Text = "Prt-B2 ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Prot_B3_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Prot_C_ID (%DM)
            .Cells(rCount, 0).Text = "Prt-C ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Prot_C_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Fat_ID (%DM)
            .Cells(rCount, 0).Text = "Fat ID " & RM.GetString("(%DM)")
            ' Fat ID at row 203 comes before the per-acid rows, 204 to 213, which follow the same
            ' acid order as the fatty-acid section minus TFA, Glycerol, DHA and EPA.
            .Rows(rCount).Tag = "Fat_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'C12_0_ID (%DM)
            .Cells(rCount, 0).Text = "C12:0 ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "C12_0_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'C14_0_ID (%DM)
            .Cells(rCount, 0).Text = "C14:0 ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "C14_0_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'C16_0_ID (%DM)
            .Cells(rCount, 0).Text = "C16:0 ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "C16_0_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'C16_1_ID (%DM)
            .Cells(rCount, 0).Text = "C16:1 ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "C16_1_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'C18_0_ID (%DM)
            .Cells(rCount, 0).Text = "C18:0 ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "C18_0_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'C18_1_Trans_ID (%DM)
            .Cells(rCount, 0).Text = "C18:1 Trans ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "C18_1_Trans_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'C18_1_Cis_ID (%DM)
            .Cells(rCount, 0).Text = "C18:1 Cis ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "C18_1_Cis_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'C18_2_ID (%DM)
            .Cells(rCount, 0).Text = "C18:2 ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "C18_2_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'C18_3_ID (%DM)
            .Cells(rCount, 0).Text = "C18:3 ID " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "C18_3_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'OtherLipid_ID (%DM)
            .Cells(rCount, 0).Text = "Other Lipid ID " & RM.GetString("(%DM)")
            ' The caption here is Other Lipid ID with a space, while the tag is OtherLipid_ID
            ' without one.
            .Rows(rCount).Tag = "OtherLipid_ID"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1
            ' ID_End = 214 - 1 = 213, so the section covers twenty-four rows, 190 to 213.
            ID_End = rCount - 1


            'Button to Show Tabular Values
            Dim bt15CellType As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ' Tabular-values button, built like the earlier section buttons.
            bt15CellType.TwoState = True
            bt15CellType.Text = RM.GetString("Show Tabular Values")
            bt15CellType.TextDown = RM.GetString("Hide Tabular Values")
            .Cells(rCount, 0).CellType = bt15CellType
            ' Seeded from My.Settings.Show_TabularValues.
            .Cells(rCount, 0).Value = My.Settings.Show_TabularValues
            .Cells(rCount, 0).Locked = False
            ' TAB_Button = 214, and TAB_Start becomes 215.
            TAB_Button = rCount
            rCount += 1
            TAB_Start = rCount
            'Inputted RUP (%DM)
            .Cells(rCount, 0).Text = "RUP " & RM.GetString("(%DM)")
            ' RUP and RDP captions begin with literal text. The %DM RUP row is tagged Inputted
            ' RUP, while its %CP twin at row 216 is tagged RUP_CP.
            .Rows(rCount).Tag = "Inputted RUP"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            ' Inputted RUP (%CP)
            .Cells(rCount, 0).Text = "RUP " & RM.GetString("(%CP)")
            .Rows(rCount).Tag = "RUP_CP"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'RDP (%DM)
            .Cells(rCount, 0).Text = "RDP " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "RDP"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'RDP (%CP)
            .Cells(rCount, 0).Text = "RDP " & RM.GetString("(%CP)")
            .Rows(rCount).Tag = "RDP_CP"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Inputted NEg
            If My.Settings.EnergyUnits = "Mcal" Then
                ' Inputted NEg at row 219 picks its unit with the same EnergyUnits and Metric test
                ' as NEl_3X, and its tag Inputted_NEg stays fixed.
                If My.Settings.Metric = True Then
                    .Cells(rCount, 0).Text = RM.GetString("Inputted NEg") & " (" & RM.GetString("Mcal/kg") & ")"
                Else
                    .Cells(rCount, 0).Text = RM.GetString("Inputted NEg") & " (" & RM.GetString("Mcal/lb") & ")"
                End If
            Else
                If My.Settings.Metric = True Then
                    .Cells(rCount, 0).Text = RM.GetString("Inputted NEg") & " (" & RM.GetString("MJ/kg") & ")"
                Else
                    .Cells(rCount, 0).Text = RM.GetString("Inputted NEg") & " (" & RM.GetString("MJ/lb") & ")"
                End If
            End If

            .Rows(rCount).Tag = "Inputted_NEg"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Inputted NEm
            If My.Settings.EnergyUnits = "Mcal" Then
                ' Inputted NEm at row 220 follows the same four-way unit choice.
                If My.Settings.Metric = True Then
                    .Cells(rCount, 0).Text = RM.GetString("Inputted NEm") & " (" & RM.GetString("Mcal/kg") & ")"
                Else
                    .Cells(rCount, 0).Text = RM.GetString("Inputted NEm") & " (" & RM.GetString("Mcal/lb") & ")"
                End If
            Else
                If My.Settings.Metric = True Then
                    .Cells(rCount, 0).Text = RM.GetString("Inputted NEm") & " (" & RM.GetString("MJ/kg") & ")"
                Else
                    .Cells(rCount, 0).Text = RM.GetString("Inputted NEm") & " (" & RM.GetString("MJ/lb") & ")"
                End If
            End If
            .Rows(rCount).Tag = "Inputted_NEm"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Inputted TDN (%DM)
            .Cells(rCount, 0).Text = "Inputted TDN " & RM.GetString("(%DM)")
            ' Inputted TDN at row 221 begins with the literal Inputted TDN, so only its unit is
            ' translated.
            .Rows(rCount).Tag = "Inputted_TDN"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1
            ' TAB_End = 222 - 1 = 221, so the section covers seven rows, 215 to 221.
            TAB_End = rCount - 1


            'Button to Show Mycotoxins
            Dim bt16CellType As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ' Mycotoxins button, built like the earlier section buttons.
            bt16CellType.TwoState = True
            bt16CellType.Text = RM.GetString("Show Mycotoxins")
            bt16CellType.TextDown = RM.GetString("Hide Mycotoxins")
            .Cells(rCount, 0).CellType = bt16CellType
            ' Seeded from My.Settings.Show_Mycotoxins.
            .Cells(rCount, 0).Value = My.Settings.Show_Mycotoxins
            .Cells(rCount, 0).Locked = False
            ' MYCO_Button = 222, and MYCO_Start becomes 223.
            MYCO_Button = rCount
            rCount += 1
            MYCO_Start = rCount
            'Aflatoxin_B1 (ppb)
            .Cells(rCount, 0).Text = RM.GetString("Aflatoxin B1") & " " & RM.GetString("(ppb)")
            ' Mycotoxin units are set row by row: the four aflatoxins, vomitoxin and fumonisins B2
            ' and B3 use ppb; mold and citrinin use CFU/g; all the others use ppm.
            .Rows(rCount).Tag = "Aflatoxin_B1"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Aflatoxin_B2 (ppb)
            .Cells(rCount, 0).Text = RM.GetString("Aflatoxin B2") & " " & RM.GetString("(ppb)")
            .Rows(rCount).Tag = "Aflatoxin_B2"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Aflatoxin_G1 (ppb)
            .Cells(rCount, 0).Text = RM.GetString("Aflatoxin G1") & " " & RM.GetString("(ppb)")
            .Rows(rCount).Tag = "Aflatoxin_G1"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Aflatoxin_G2 (ppb)
            .Cells(rCount, 0).Text = RM.GetString("Aflatoxin G2") & " " & RM.GetString("(ppb)")
            .Rows(rCount).Tag = "Aflatoxin_G2"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Vomitoxin (ppb)
            .Cells(rCount, 0).Text = RM.GetString("Vomitoxin") & " " & RM.GetString("(ppb)")
            .Rows(rCount).Tag = "Vomitoxin"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'DON_3_Acetyl (ppm)
            .Cells(rCount, 0).Text = RM.GetString("DON 3-Acetyl") & " " & RM.GetString("(ppm)")
            ' The tags DON_3_Acetyl and DON_15_Acetyl turn the spaces and hyphens of their caption
            ' keys into underscores.
            .Rows(rCount).Tag = "DON_3_Acetyl"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'DON_15_Acetyl (ppm)
            .Cells(rCount, 0).Text = RM.GetString("DON 15-Acetyl") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "DON_15_Acetyl"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Zearalenone (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Zearalenone") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Zearalenone"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Ochratoxin (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Ochratoxin") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Ochratoxin"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'T2 (ppm)
            .Cells(rCount, 0).Text = RM.GetString("T2") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "T2"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Fumonisin_B1 (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Fumonisin B1") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Fumonisin_B1"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Fumonisin_B2 (ppb)
            .Cells(rCount, 0).Text = RM.GetString("Fumonisin B2") & " " & RM.GetString("(ppb)")
            .Rows(rCount).Tag = "Fumonisin_B2"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Fumonisin_B3 (ppb)
            .Cells(rCount, 0).Text = RM.GetString("Fumonisin B3") & " " & RM.GetString("(ppb)")
            .Rows(rCount).Tag = "Fumonisin_B3"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Mold (CFU/g)
            .Cells(rCount, 0).Text = RM.GetString("Mold") & " " & RM.GetString("(CFU/g)")
            .Rows(rCount).Tag = "Mold"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Ergot (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Ergot") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Ergot"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Slaframine (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Slaframine") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Slaframine"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Patulin (ppm)
            .Cells(rCount, 0).Text = RM.GetString("Patulin") & " " & RM.GetString("(ppm)")
            .Rows(rCount).Tag = "Patulin"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Citrinin (CFU/g)
            .Cells(rCount, 0).Text = RM.GetString("Citrinin") & " " & RM.GetString("(CFU/g)")
            ' Citrinin at row 240 is the last mycotoxin row.
            .Rows(rCount).Tag = "Citrinin"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1
            ' MYCO_End = 241 - 1 = 240, so the section covers eighteen rows, 223 to 240.
            MYCO_End = rCount - 1

            'Button to Show Other Inputs
            Dim bt17CellType As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ' Other-inputs button, built like the earlier section buttons.
            bt17CellType.TwoState = True
            bt17CellType.Text = RM.GetString("Show Other Inputs")
            bt17CellType.TextDown = RM.GetString("Hide Other Inputs")
            .Cells(rCount, 0).CellType = bt17CellType
            ' Seeded from My.Settings.Show_Other.
            .Cells(rCount, 0).Value = My.Settings.Show_Other
            .Cells(rCount, 0).Locked = False
            ' OTHER_Button = 241, and OTHER_Start becomes 242.
            OTHER_Button = rCount
            rCount += 1
            OTHER_Start = rCount

            'Urea (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Urea") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Urea"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Vegetable_Fat (%EE)
            .Cells(rCount, 0).Text = RM.GetString("Vegetable Fat") & " " & RM.GetString("(%EE)")
            ' Units differ within this section: Vegetable Fat at row 243 is a share of EE, Animal
            ' Protein at row 244 is a share of CP, and Urea, Salt and Gosypol are in %DM.
            .Rows(rCount).Tag = "Vegetable_Fat"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Animal_Protein (%CP)
            .Cells(rCount, 0).Text = RM.GetString("Animal Protein") & " " & RM.GetString("(%CP)")
            .Rows(rCount).Tag = "Animal_Protein"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Salt (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Salt") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Salt"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Gosypol (%DM)
            .Cells(rCount, 0).Text = RM.GetString("Gosypol") & " " & RM.GetString("(%DM)")
            .Rows(rCount).Tag = "Gosypol"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            ' OTHER_End = 247 - 1 = 246, so the section covers five rows, 242 to 246.
            OTHER_End = rCount - 1


            'Button to Show Fat Model Inputs
            Dim bt18CellType As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ' Fat-model button, built like the earlier section buttons.
            bt18CellType.TwoState = True
            bt18CellType.Text = RM.GetString("Show Fat Model Inputs")
            bt18CellType.TextDown = RM.GetString("Hide Fat Model Inputs")
            .Cells(rCount, 0).CellType = bt18CellType
            ' Seeded from My.Settings.Show_Fat_Model_Inputs.
            .Cells(rCount, 0).Value = My.Settings.Show_Fat_Model_Inputs
            .Cells(rCount, 0).Locked = False
            ' FMI_Button = 247, and FMI_Start becomes 248.
            FMI_Button = rCount
            rCount += 1
            FMI_Start = rCount

            'Lipolysis Rate (%/hr)
            .Cells(rCount, 0).Text = RM.GetString("Lipolysis Rate") & " " & RM.GetString("(%/hr)")
            ' The Lipolysis Rate tag, LipolysisRate, drops the space of its caption key.
            .Rows(rCount).Tag = "LipolysisRate"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'Adjustment Factor
            .Cells(rCount, 0).Text = RM.GetString("Adjustment Factor")
            ' Adjustment Factor at row 249 has no unit suffix, and its tag is AdjFactor.
            .Rows(rCount).Tag = "AdjFactor"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            ' FMI_End = 250 - 1 = 249, so the section is just rows 248 and 249.
            FMI_End = rCount - 1

            'Button to Show Optimizer Defaults
            Dim bt20CellType As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ' Optimizer-defaults button, built like the earlier section buttons.
            bt20CellType.TwoState = True
            bt20CellType.Text = RM.GetString("Show Optimizer Defaults")
            bt20CellType.TextDown = RM.GetString("Hide Optimizer Defaults")
            .Cells(rCount, 0).CellType = bt20CellType
            ' Seeded from My.Settings.Show_OptDefaults.
            .Cells(rCount, 0).Value = My.Settings.Show_OptDefaults
            .Cells(rCount, 0).Locked = False
            ' OPTDEF_Button = 250, and OPTDEF_Start becomes 251.
            OPTDEF_Button = rCount
            rCount += 1
            OPTDEF_Start = rCount

            'LDC_Opt_Min
            If My.Settings.Metric = True Then
                ' Optimizer rows come as Min and Max pairs for each prefix, LDC, LBC, DC, RH, GF
                ' and DP: six pairs and twelve rows, 251 to 262. Each caption's unit is kg when
                ' Metric is True and lbs otherwise, and the tags carry no unit.
                .Cells(rCount, 0).Text = RM.GetString("LDC Opt. Min") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("LDC Opt. Min") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(rCount).Tag = "LDC_Opt_Min"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'LDC_Opt_Max
            If My.Settings.Metric = True Then
                .Cells(rCount, 0).Text = RM.GetString("LDC Opt. Max") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("LDC Opt. Max") & " (" & RM.GetString("lbs") & ")"
            End If
            ' Every Max row sits one row below its Min, so the LDC pair is rows 251 and 252 and
            ' the DP pair rows 261 and 262.
            .Rows(rCount).Tag = "LDC_Opt_Max"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'LBC_Opt_Min
            If My.Settings.Metric = True Then
                .Cells(rCount, 0).Text = RM.GetString("LBC Opt. Min") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("LBC Opt. Min") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(rCount).Tag = "LBC_Opt_Min"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'LBC_Opt_Max
            If My.Settings.Metric = True Then
                .Cells(rCount, 0).Text = RM.GetString("LBC Opt. Max") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("LBC Opt. Max") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(rCount).Tag = "LBC_Opt_Max"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'DC_Opt_Min
            If My.Settings.Metric = True Then
                .Cells(rCount, 0).Text = RM.GetString("DC Opt. Min") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("DC Opt. Min") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(rCount).Tag = "DC_Opt_Min"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'DC_Opt_Max
            If My.Settings.Metric = True Then
                .Cells(rCount, 0).Text = RM.GetString("DC Opt. Max") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("DC Opt. Max") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(rCount).Tag = "DC_Opt_Max"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'RH_Opt_Min
            If My.Settings.Metric = True Then
                .Cells(rCount, 0).Text = RM.GetString("RH Opt. Min") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("RH Opt. Min") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(rCount).Tag = "RH_Opt_Min"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'RH_Opt_Max
            If My.Settings.Metric = True Then
                .Cells(rCount, 0).Text = RM.GetString("RH Opt. Max") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("RH Opt. Max") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(rCount).Tag = "RH_Opt_Max"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'GF_Opt_Min
            If My.Settings.Metric = True Then
                .Cells(rCount, 0).Text = RM.GetString("GF Opt. Min") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("GF Opt. Min") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(rCount).Tag = "GF_Opt_Min"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'GF_Opt_Max
            If My.Settings.Metric = True Then
                .Cells(rCount, 0).Text = RM.GetString("GF Opt. Max") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("GF Opt. Max") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(rCount).Tag = "GF_Opt_Max"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'DP_Opt_Min
            If My.Settings.Metric = True Then
                .Cells(rCount, 0).Text = RM.GetString("DP Opt. Min") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("DP Opt. Min") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(rCount).Tag = "DP_Opt_Min"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'DP_Opt_Max
            If My.Settings.Metric = True Then
                .Cells(rCount, 0).Text = RM.GetString("DP Opt. Max") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("DP Opt. Max") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(rCount).Tag = "DP_Opt_Max"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1
            ' OPTDEF_End = 263 - 1 = 262, so the section covers rows 251 to 262.
            OPTDEF_End = rCount - 1

            'Button to Show Default Amounts
            Dim bt21CellType As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ' Default-amounts button, built like the earlier section buttons.
            bt21CellType.TwoState = True
            bt21CellType.Text = RM.GetString("Show Default Amounts")
            bt21CellType.TextDown = RM.GetString("Hide Default Amounts")
            .Cells(rCount, 0).CellType = bt21CellType
            ' The setting behind this button is Show_DefaultJalnenex, not a Show_DefaultAmounts
            ' name like the button text.
            .Cells(rCount, 0).Value = My.Settings.Show_DefaultJalnenex
            .Cells(rCount, 0).Locked = False
            ' DEFAMT_Button = 263.
            DEFAMT_Button = rCount
            rCount += 1

            'LDC_DefaultAmt
            DEFAMT_Start = rCount
            ' DEFAMT_Start is set before this If, so it points at row 264, the LDC default-amount
            ' row, whichever unit branch runs.
            If My.Settings.Metric = True Then
                ' The default-amount rows use the same six prefixes as the optimizer pairs, one
                ' row each, with kg or lbs chosen by Metric and a tag ending in _DefaultAmt.
                .Cells(rCount, 0).Text = RM.GetString("LDC Default Amount") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("LDC Default Amount") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(rCount).Tag = "LDC_DefaultAmt"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'LBC_DefaultAmt
            If My.Settings.Metric = True Then
                .Cells(rCount, 0).Text = RM.GetString("LBC Default Amount") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("LBC Default Amount") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(rCount).Tag = "LBC_DefaultAmt"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'DC_DefaultAmt
            If My.Settings.Metric = True Then
                .Cells(rCount, 0).Text = RM.GetString("DC Default Amount") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("DC Default Amount") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(rCount).Tag = "DC_DefaultAmt"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'RH_DefaultAmt
            If My.Settings.Metric = True Then
                .Cells(rCount, 0).Text = RM.GetString("RH Default Amount") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("RH Default Amount") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(rCount).Tag = "RH_DefaultAmt"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'GF_DefaultAmt
            If My.Settings.Metric = True Then
                .Cells(rCount, 0).Text = RM.GetString("GF Default Amount") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("GF Default Amount") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(rCount).Tag = "GF_DefaultAmt"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1

            'DP_DefaultAmt
            If My.Settings.Metric = True Then
                .Cells(rCount, 0).Text = RM.GetString("DP Default Amount") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(rCount, 0).Text = RM.GetString("DP Default Amount") & " (" & RM.GetString("lbs") & ")"
            End If

            ' DP_DefaultAmt at row 269 is the last row written.
            .Rows(rCount).Tag = "DP_DefaultAmt"
            .Cells(rCount, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(rCount, 0).CellType = gTxtCellType
            rCount += 1
            ' DEFAMT_End = 270 - 1 = 269, so the section covers six rows, 264 to 269.
            DEFAMT_End = rCount - 1

            'Setup Feed Sheet Look
            .Columns(0).Width = .Columns(0).GetPreferredWidth
            ' Width was set to the preferred width in the statement just before, after every
            ' caption existed, so it fits the longest caption. Moving that call earlier would size
            ' the column before later captions were written. The column lock makes the caption
            ' cells read-only, while the section buttons and the CHO-B3 kd push button keep their
            ' own Locked = False.
            .Columns(0).Locked = True
            ' One frozen column keeps the captions in view while the other columns scroll
            ' sideways.
            .FrozenColumnCount = 1
        End With

        ' Returns 270 with the sections laid out as here. Adding or removing a caption row changes
        ' this count, and every _Button, _Start and _End index after it, by the same amount.
        Return rCount

    End Function

#End Region

End Class
