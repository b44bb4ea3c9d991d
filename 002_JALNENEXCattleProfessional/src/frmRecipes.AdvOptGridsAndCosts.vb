' Builds and fills the Advanced Optimizer's two spread grids and computes the money figures used
' to rank candidate rations. The results grid gets a current-trial column and padding rows. The
' nutrient-constraint grid gets one row per constraint in advOpt, with violation bars and safe
' limits; a selected solution's nutrient values can be shown in its hidden column. Ration cost and
' income over feed cost are computed from per-feed dry-matter amounts listed in AdvOpt_FCs order.
' Event handlers save optimizer settings to My.Settings, ignore changes made while SettingUp is
' set, and rebuild the grids.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Drawing.Printing

Partial Public Class frmRecipes
  Inherits System.Windows.Forms.Form

#Region "Loading of Form"

#End Region

#Region "Advanced Optimizer"

  '/// <summary>
  '/// Sets up the grid that lists the current trial in the Results tab of the Advanced Optimizer tab.
  '/// This is only done once when the Advanced Optimizer is set up
  '/// </summary>
  Public Sub SetUp_AdvOpt_Grid_Trial_Column(ByVal DMamts As List(Of Double))


    ' Holds the amount shown in the cell: dry matter when results are in DM, otherwise the as-fed
    ' amount derived from it.
    Dim DMamt As Single
    Dim TotalDMamt As Single = 0
    Dim feedid As String
    Dim DM As Single

    ' Column 1 layout: the caption goes in row 0, row 1 stays empty, feeds start at row 2, then
    ' one gap row and the total. With 3 feeds the amounts land in rows 2 to 4 and the total in row
    ' 6.
    With fpAdvOpt_Results.Sheets(0)
      Dim row = 0
      .Cells(row, 1).Text = RM.GetString("Current Trial")
      .Cells(row, 1).Locked = True
      row += 2
      ' DMamts must be indexed in the same order as AdvOpt_FCs; each entry is that feed's
      ' dry-matter amount.
      For f = 0 To AdvOpt_FCs.Count - 1
        feedid = AdvOpt_FCs(f).FeedID
        If My.Settings.AdvOpt_ResultsInDM Then
          DMamt = DMamts(f)
          TotalDMamt = TotalDMamt + DMamt
        Else
          ' The farm entry can be a single feed or a composite, and DM is read through the
          ' matching type.
          Dim IsFeed = TypeOf FarmDB_Get_Feed(Farm(feedid)) Is clsFeed
          If IsFeed Then
            DM = CType(FarmDB_Get_Feed(Farm(feedid)), clsFeed).DM
          Else
            DM = CType(FarmDB_Get_Feed(Farm(feedid)), clsComposite).DM
          End If
          ' Converts dry matter to as-fed by dividing by the DM fraction, e.g. 5 with DM 50 gives
          ' 5 / 0.5 = 10. In this mode the total therefore sums as-fed amounts.
          DMamt = DMamts(f) / (DM / 100)
          TotalDMamt = TotalDMamt + DMamt
        End If
        .Cells(row, 1).Value = DisplayWeight(DMamt)
        row += 1
      Next f
      row += 1
      .Cells(row, 1).Value = DisplayWeight(TotalDMamt)
    End With

  End Sub

  Public Sub SetUp_AdvOpt_Excess_Rows()
    '/// <summary>
    '/// Adds extra rows if the form is showing rows that are beyond the rows listed on the form
    '/// </summary>


    Dim LastVisibleRow As Integer
    ' Index of the row tagged "Last Row", which marks the end of real content; it stays 0 if no
    ' row carries the tag.
    Dim LastRowIndex As Integer
    Dim RowsNeeded As Integer

    ' NumRowsToFit gives how many rows the grid's visible area can hold, so blank rows fill the
    ' space below the data.
    RowsNeeded = NumRowsToFit(fpAdvOpt_Results)

    'Check once again the button column. If the rows already exist, then they have already been set up. 
    'We will check the last row
    If fpAdvOpt_Results.Sheets(0).Rows.Count > 0 Then ' //the button column has been filled once before
      ' Only visible rows up to and including the "Last Row" tag count toward the rows shown.
      LastVisibleRow = 0
      ' Counts visible rows up to and including the "Last Row" tag; rows after it are ignored.
      For r = 0 To fpAdvOpt_Results.Sheets(0).Rows.Count - 1
        If CStr(fpAdvOpt_Results.Sheets(0).Rows(r).Tag) <> "Last Row" Then
          If fpAdvOpt_Results.Sheets(0).Rows(r).Visible Then LastVisibleRow += 1
        Else
          If fpAdvOpt_Results.Sheets(0).Rows(r).Visible Then LastVisibleRow += 1
          LastRowIndex = r
          Exit For
        End If
      Next r

      ' Example: 20 rows fit, 12 visible, tag at index 11, so 8 rows are added and rows 12 to 19
      ' are blanked. This assumes the tagged row is the sheet's last row, so the new rows follow
      ' it directly.
      If LastVisibleRow < RowsNeeded Then
        ' //the last row is the last row. Blank rows may be empty
        With fpAdvOpt_Results.Sheets(0)
          .Rows.Count += RowsNeeded - LastVisibleRow

          For r = LastRowIndex + 1 To LastRowIndex + 1 + (RowsNeeded - LastVisibleRow) - 1
            SetUp_Blank_AdvOpt_Row(r)
          Next
        End With
        ' Both branches force the vertical scroll bar on once the grid already had rows.
        fpAdvOpt_Results.VerticalScrollBarPolicy = ScrollBarPolicy.Always
      Else
        fpAdvOpt_Results.VerticalScrollBarPolicy = ScrollBarPolicy.Always
      End If
    Else
      ' On an empty sheet the grid is just padded to fill the view and needs no scroll bar.
      fpAdvOpt_Results.Sheets(0).Rows.Count = RowsNeeded
      For r = 0 To RowsNeeded - 1
        SetUp_Blank_AdvOpt_Row(r)
      Next r
      fpAdvOpt_Results.VerticalScrollBarPolicy = ScrollBarPolicy.Never
    End If
  End Sub

  ''' <summary>
  ''' Turns one row into locked, non-editable text cells holding a single space, giving a blank
  ''' filler row; one TextCellType instance is shared by all its cells.
  ''' </summary>
  Public Sub SetUp_Blank_AdvOpt_Row(ByVal Row As Integer)
    Dim col As Integer
    Dim tct As New TextCellType
    With fpAdvOpt_Results.Sheets(0)
      If .Rows.Count - 1 < Row Then .Rows.Count = Row - 1
      For col = 0 To .Columns.Count - 1
        .Cells(Row, col).CellType = tct
        .Cells(Row, col).Text = " "
        .Cells(Row, col).Locked = True
      Next col
    End With
  End Sub

  ''' <summary>
  ''' Builds the nutrient-constraint grid: a frozen header in row 0, then one row per entry in
  ''' advOpt.NCs. Column 0 shows the Safe Min. violation bar, 1 the safe minimum, 2 the label, 3 the
  ''' optimized value (hidden until a solution is picked), 4 the safe maximum, 5 the Safe Max.
  ''' violation bar, and 6 is stretched to fill the width.
  ''' </summary>
  Public Sub SetUp_AdvOpt_NCs_Grid()
    Dim row As Integer = 0
    Dim SafeMin As Single
    Dim SafeMax As Single
    Dim NCname As String
    Dim tct As New TextCellType
    Dim i As Integer


    fpAdvOpt_NCs.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
    fpAdvOpt_NCs.Sheets(0).GrayAreaBackColor = Color.White
    fpAdvOpt_NCs.InterfaceRenderer = ei

    fpAdvOpt_NCs.FocusRenderer = noFocus

    With fpAdvOpt_NCs.Sheets(0)
      .RowHeaderVisible = False
      .ColumnHeaderVisible = False
      ' Freezing row 0 keeps the column captions in view while the constraint rows scroll.
      .FrozenRowCount = 1


      ' With no optimizer set up there is only the header row, and it is marked as the last row of
      ' content.
      If Not IsNothing(advOpt) Then
        .Rows.Count = advOpt.NCs.Count + 1 '+1 for the header row
      Else
        .Rows.Count = 1
        .Rows(0).Tag = "Last Row"
      End If

      .Columns.Count = 7

      .AlternatingRows(0).BackColor = My.Settings.OddRowColor
      .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

      .Cells(row, 0).Text = RM.GetString("Safe Min. Violations")
      .Cells(row, 1).Text = RM.GetString("Safe Min.")
      .Cells(row, 2).Text = RM.GetString("Nutrient")
      .Cells(row, 3).Text = RM.GetString("Opt. Value")
      .Cells(row, 4).Text = RM.GetString("Safe Max.")
      .Cells(row, 5).Text = RM.GetString("Safe Max. Violations")

      ' Row indices run 1 to NCs.Count because row 0 is the header, so constraint i lives in row i
      ' + 1.
      If Not IsNothing(advOpt) AndAlso advOpt.NCs.Count > 0 Then

        For i = 0 To advOpt.NCs.Count - 1
          ' Each row gets its own progress cell types, one vertical for the minimum side and one
          ' horizontal for the maximum side, both filling 0 to 100.
          Dim pb1 As New ProgressCellType
          Dim pb2 As New ProgressCellType

          pb1.Minimum = 0
          pb1.Maximum = 100
          pb1.ShowText = True
          pb1.Style = FarPoint.Win.ProgressStyle.Bar
          pb1.FillColor = Color.DarkRed
          pb1.FillColor2 = Color.DarkRed

          pb2.Minimum = 0
          pb2.Maximum = 100
          pb2.ShowText = True
          pb2.Orientation = FarPoint.Win.ProgressOrientation.Vertical
          pb2.Style = FarPoint.Win.ProgressStyle.Bar
          pb2.FillColor = Color.DarkRed
          pb2.FillColor2 = Color.DarkRed

          SafeMin = advOpt.NCs.Item(i).SafeMin
          SafeMax = advOpt.NCs.Item(i).SafeMax

          ' Weight-based constraints (DMI, ME and MP production) are converted with DisplayWeight
          ' so the limits match the user's units. ME and MP labels depend on whether the animal
          ' type contains "Lactating" (milk versus gain) and on the metric setting.
          Select Case advOpt.NCs.Item(i).Name
            Case "DMI", "DMI_NRC"
              SafeMin = DisplayWeight(SafeMin)
              SafeMax = DisplayWeight(SafeMax)

              NCname = Get_NC_Label(advOpt.NCs.Item(i).Name)
            Case "ME Prod"
              SafeMin = DisplayWeight(SafeMin)
              SafeMax = DisplayWeight(SafeMax)
              If advOpt.C.AnimalType.Contains("Lactating") Then
                If My.Settings.Metric = True Then
                  NCname = RM.GetString("ME Allowable Milk (kg/day)")
                Else
                  NCname = RM.GetString("ME Allowable Milk (lbs/day)")
                End If
              Else
                If My.Settings.Metric = True Then
                  NCname = RM.GetString("ME Allowable Gain (kg/day)")
                Else
                  NCname = RM.GetString("ME Allowable Gain (lbs/day)")
                End If
              End If

            Case "MP Prod"
              SafeMin = DisplayWeight(SafeMin)
              SafeMax = DisplayWeight(SafeMax)

              If advOpt.C.AnimalType.Contains("Lactating") Then
                If My.Settings.Metric = True Then
                  NCname = RM.GetString("MP Allowable Milk (kg/day)")
                Else
                  NCname = RM.GetString("MP Allowable Milk (lbs/day)")
                End If
              Else
                If My.Settings.Metric = True Then
                  NCname = RM.GetString("MP Allowable Gain (kg/day)")
                Else
                  NCname = RM.GetString("MP Allowable Gain (lbs/day)")
                End If
              End If
            Case Else
              NCname = Get_NC_Label(advOpt.NCs.Item(i).Name)
          End Select

          row += 1
          .Cells(row, 0).CellType = pb2
          .Cells(row, 0).VisualStyles = FarPoint.Win.VisualStyles.Off


          .Cells(row, 1).CellType = tct
          ' Limits are shown as text with two decimals, so these cells hold strings rather than
          ' numbers.
          .Cells(row, 1).Text = Format(SafeMin, "0.00")

          .Cells(row, 2).CellType = tct
          .Cells(row, 2).Text = NCname

          ' Left without a value here; Fill_AdvOpt_NC_Values_For_Selected_Solution writes it later
          ' and makes the column visible.
          .Cells(row, 3).CellType = Decimal2Cell

          .Cells(row, 4).CellType = tct
          .Cells(row, 4).Text = Format(SafeMax, "0.00")

          .Cells(row, 5).CellType = pb1
          .Cells(row, 5).VisualStyles = FarPoint.Win.VisualStyles.Off

        Next i
      End If

      Dim RequiredGridWidth As Integer = 0

      'the two violation columns are 200 wide.
      For c = 0 To .Columns.Count - 1
        ' The violation-bar columns have a fixed width of 200; every other column gets 10% more
        ' than its preferred width so its text is not clipped.
        If c = 0 OrElse c = 5 Then
          .Columns(c).Width = 200
        Else
          .Columns(c).Width = 1.1 * (.Columns(c).GetPreferredWidth())
        End If
        .Columns(c).HorizontalAlignment = CellHorizontalAlignment.Center
        RequiredGridWidth += (.Columns(c).Width + fpAdvOpt_NCs.BorderStyle)
      Next c

      ' Tags the last constraint row and clears the tags above it, so the excess-rows routine
      ' knows where real content ends.
      .Rows(row).Tag = "Last Row"
      For r = 0 To row - 1
        .Rows(r).Tag = ""
      Next
      fpAdvOpt_NCs.HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded

      fpAdvOpt_NCs.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded

      ' Hidden until a solution is selected in the results grid.
      .Columns(3).Visible = False

      ' //Resize the delivery grid so that it extends to the last column
      ExtendColumn(fpAdvOpt_NCs, 6, 0, False)

      ' Must run after the tags are set, because it counts rows up to the "Last Row" tag to decide
      ' how many blank rows to add.
      SetUp_AdvOpt_NCs_Excess_Rows()

    End With
  End Sub

  Public Sub SetUp_AdvOpt_NCs_Excess_Rows()
    '/// <summary>
    '/// Adds extra rows if the form is showing rows that are beyond the rows listed on the form
    '/// </summary>
    Dim LastVisibleRow As Integer
    Dim LastRowIndex As Integer
    Dim RowsNeeded As Integer
    ' Same padding logic as SetUp_AdvOpt_Excess_Rows, applied to the constraint grid.
    RowsNeeded = NumRowsToFit(fpAdvOpt_NCs)


    ''Check once again the button column. If the rows already exist, then they have already been set up. 
    ''We will check the last row
    If fpAdvOpt_NCs.Sheets(0).Rows.Count > 0 Then '//the button column has been filled once before
      LastVisibleRow = 0
      For r = 0 To fpAdvOpt_NCs.Sheets(0).Rows.Count - 1
        If CStr(fpAdvOpt_NCs.Sheets(0).Rows(r).Tag) <> "Last Row" Then
          If fpAdvOpt_NCs.Sheets(0).Rows(r).Visible Then LastVisibleRow += 1
        Else
          If fpAdvOpt_NCs.Sheets(0).Rows(r).Visible Then LastVisibleRow += 1
          LastRowIndex = r
          Exit For
        End If
      Next r
      ' Example: 15 rows fit, 4 visible with the tag at index 3, so 11 rows are added and rows 4
      ' to 14 are blanked.
      If LastVisibleRow < RowsNeeded Then
        ' //the last row is the last row. Blank rows may be empty
        With fpAdvOpt_NCs.Sheets(0)
          .Rows.Count += RowsNeeded - LastVisibleRow
          For r = LastRowIndex + 1 To LastRowIndex + 1 + (RowsNeeded - LastVisibleRow) - 1
            SetUp_Blank_AdvOpt_NCs_Row(r)
          Next
        End With
        fpAdvOpt_NCs.VerticalScrollBarPolicy = ScrollBarPolicy.Always
      Else
        fpAdvOpt_NCs.VerticalScrollBarPolicy = ScrollBarPolicy.Always
      End If
    Else
      fpAdvOpt_NCs.Sheets(0).Rows.Count = RowsNeeded
      For r = 0 To RowsNeeded - 1
        SetUp_Blank_AdvOpt_NCs_Row(r)
      Next r
      fpAdvOpt_NCs.VerticalScrollBarPolicy = ScrollBarPolicy.Never
    End If
  End Sub

  ''' <summary>
  ''' Blank filler row for the constraint grid: locked text cells holding one space.
  ''' </summary>
  Public Sub SetUp_Blank_AdvOpt_NCs_Row(ByVal Row As Integer)
    Dim col As Integer
    Dim tct As New TextCellType
    With fpAdvOpt_NCs.Sheets(0)
      If .Rows.Count - 1 < Row Then .Rows.Count = Row - 1
      For col = 0 To .Columns.Count - 1
        .Cells(Row, col).CellType = tct
        .Cells(Row, col).Text = " "
        .Cells(Row, col).Locked = True
      Next col
    End With
  End Sub

  ''' <summary>
  ''' Saves the splitter position only for user moves; moves made while the form is being set up are
  ''' not stored.
  ''' </summary>
  Private Sub splAdvOpt_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splAdvOpt.SplitterMoved
    If Not SettingUp Then
      My.Settings.AdvOpt_Tab_Splitter_Distance = splAdvOpt.SplitterDistance
      My.Settings.Save()
    End If
  End Sub

  ''' <summary>
  ''' Writes each constraint's violation figures into its row, offset by one for the header:
  ''' advOpt's default indexer feeds the Safe Min. bar in column 0 and NC_perMaxViolations the Safe
  ''' Max. bar in column 5.
  ''' </summary>
  Public Sub Fill_AdvOpt_NCs_Values()
    Dim c As Integer = 0
    With fpAdvOpt_NCs.Sheets(0)

      If Not IsNothing(advOpt) AndAlso advOpt.NCs.Count > 0 Then
        For i = 0 To advOpt.NCs.Count - 1


          c += 1
          .Cells(c, 0).Value = advOpt(i)

          .Cells(c, 5).Value = advOpt.NC_perMaxViolations(i)

          ' Lets the grid repaint and the UI respond while rows are filled.
          Application.DoEvents()

        Next i
      End If
    End With
  End Sub

  ''' <summary>
  ''' Shows the nutrient values of the ration in the selected results column without touching
  ''' AdvOpt_C. A clone of the cattle gets the selected dry-matter amounts, and each constraint's
  ''' output value is read from it.
  ''' </summary>
  Public Sub Fill_AdvOpt_NC_Values_For_Selected_Solution()

    ' AdvOpt_selCol is -1 when no solution column is selected, and then nothing changes.
    If Not AdvOpt_C Is Nothing AndAlso AdvOpt_selCol <> -1 Then
      '//Creates a copy of AdvOpt_C and shows its values in fpAdvOpt_NCs
      '//without changing the original cattle object
      Dim cattleClone As New clsCattle(AdvOpt_C, "N/A", True)

      '//We only need to set the DM amounts and then recalculate values in advOpt_NCs
      Dim DMamts As New List(Of Single)
      Dim tDM As Single = 0
      ' Feed amounts start at AdvOpt_firstRow and run one row per feed in AdvOpt_orgRecipe, so the
      ' grid rows must follow that recipe's feed order.
      Dim row As Integer = AdvOpt_firstRow
      If AdvOpt_orgRecipe.Feeds.Count > 0 Then
        Dim DMamt As Single
        For i = 0 To AdvOpt_orgRecipe.Feeds.Count - 1
          ' Each cell's Tag holds the numeric dry-matter amount, separate from the formatted text
          ' shown.
          DMamt = CSng(fpAdvOpt_Results.Sheets(0).Cells(row, AdvOpt_selCol).Tag)
          DMamts.Add(DMamt)
          tDM = tDM + DMamt
          row += 1
        Next i
      End If


      ' A fresh recipe built from the clone's recipe receives the selected amounts, and
      ' Compute_perDMs derives each feed's share from them.
      Dim tRecipe = New clsRecipe(cattleClone.Ration.Recipe, "")
      tRecipe.Compute_perDMs(DMamts)

      ' tDM, the sum of the selected amounts, becomes the clone's total dry matter, so computed
      ' outputs reflect this solution.
      cattleClone.Set_Ration_Info(tRecipe, tDM)

      row = 0
      With fpAdvOpt_NCs.Sheets(0)
        If Not IsNothing(advOpt) AndAlso advOpt.NCs.Count > 0 Then
          For j = 0 To advOpt.NCs.Count - 1
            row += 1
            ' Row j + 1 matches constraint j because row 0 is the header.
            Dim nc As Single = Get_Ration_Output_Value(advOpt.NCs(j).Name, cattleClone)
            .Cells(row, 3).Value = nc

          Next j
        End If

        ' Column 3 stays visible from here on.
        .Columns(3).Visible = True

      End With
    End If


  End Sub

  ''' <summary>
  ''' Returns False at the first feed whose current WorkingPrice in AdvOpt_C's recipe differs
  ''' exactly from the cost stored in AdvOpt_FCs; an empty list, or all prices matching, gives True.
  ''' </summary>
  Public Function AdvOpt_CostsUnchanged() As Boolean
    Dim feedid As String = ""

    If AdvOpt_FCs.Count > 0 Then
      For fc = 0 To AdvOpt_FCs.Count - 1
        feedid = AdvOpt_FCs(fc).FeedID
        If TypeOf AdvOpt_C.Ration.Recipe.Feeds(feedid) Is clsFeed Then
          Dim feed = CType(AdvOpt_C.Ration.Recipe.Feeds(feedid), clsFeed)
          If feed.WorkingPrice <> AdvOpt_FCs(fc).Cost Then
            Return False
          End If
        Else
          Dim feed = CType(AdvOpt_C.Ration.Recipe.Feeds(feedid), clsComposite)
          If feed.WorkingPrice <> AdvOpt_FCs(fc).Cost Then
            Return False
          End If
        End If
      Next fc
    End If

    Return True
  End Function

  ''' <summary>
  ''' Totals the ration's cost from per-feed dry-matter amounts in AdvOpt_FCs order. With
  ''' ForceToActualCosts each farm feed's current WorkingPrice is used instead of the cost stored
  ''' with the optimizer.
  ''' </summary>
  Public Function AdvOpt_GetOptRationCost(ByVal DMamts As List(Of Single), Optional ForceToActualCosts As Boolean = False) As Single
    Dim feedid As String = ""
    Dim tDM As Single = 0
    Dim RationCost As Single = 0
    Dim DM As Single
    Dim tCost As Single

    If AdvOpt_FCs.Count > 0 Then
      For fc = 0 To AdvOpt_FCs.Count - 1
        feedid = AdvOpt_FCs(fc).FeedID
        tDM = DMamts(fc)

        If ForceToActualCosts Then
          tCost = Farm(feedid).WorkingPrice
        Else
          tCost = CSng(AdvOpt_FCs(fc).Cost)
        End If

        If TypeOf AdvOpt_C.Ration.Recipe.Feeds(feedid) Is clsFeed Then
          DM = CType(AdvOpt_C.Ration.Recipe.Feeds(feedid), clsFeed).DM
        Else
          DM = CType(AdvOpt_C.Ration.Recipe.Feeds(feedid), clsComposite).DM
        End If

        ' Cost applies to as-fed weight, so dry matter is converted first: 10 with DM 50 gives 20.
        Dim AF As Single = tDM / (DM / 100)

        ' Price is per 1000 units of as-fed weight: 20 at a price of 200 adds 20 * 200 / 1000 = 4.
        RationCost += AF * tCost / 1000
      Next fc
    End If
    Return RationCost
  End Function

  ''' <summary>
  ''' Income over feed cost: daily income for the animal type minus the ration cost from
  ''' AdvOpt_GetOptRationCost.
  ''' </summary>
  Public Function AdvOpt_GetOptIOFC(ByVal DMamts As List(Of Single), ByVal UseComponentPricing As Boolean, ByVal NetMilkPrice As Single, ByVal ProteinPrice As Single, ByVal FatPrice As Single, ByVal OtherSolidsPrice As Single, ByVal TotalPremiums_perKG As Single, ByVal TotalDeductions_perKG As Single, ByVal ppd As Single, ByVal NetAnimalValue As Single, Optional ForceToActualCosts As Boolean = False) As Single

    Dim RationCost As Single = AdvOpt_GetOptRationCost(DMamts, ForceToActualCosts)

    Dim DailyIncome As Single = 0


    'select case herd type
    Select Case AdvOpt_C.AnimalType
      Case "Lactating Dairy Cow"
        ' Income is based on the smaller of the ME- and MP-allowable milk, e.g. ME 32 and MP 30
        ' give 30.
        Dim AllowableMilk As Single = Math.Min(AdvOpt_C.ME_AllowableMilk, AdvOpt_C.MP_AllowableMilk)

        If UseComponentPricing = False Then
          DailyIncome = NetMilkPrice * AllowableMilk
        Else
          Dim MilkFat_Percent As Single = AdvOpt_C.MilkFat / 100
          Dim MilkProtein_Percent As Single = AdvOpt_C.MilkProtein / 100
          Dim MilkLactose_Percent As Single = AdvOpt_C.MilkLactose / 100

          ' Component pricing values each component as milk times its fraction times its price,
          ' e.g. 30 * 0.032 * 5 = 4.8 for protein.
          Dim Protein_Value As Single = AllowableMilk * MilkProtein_Percent * ProteinPrice
          Dim Fat_Value As Single = AllowableMilk * MilkFat_Percent * FatPrice
          Dim Other_Value As Single = AllowableMilk * MilkLactose_Percent * OtherSolidsPrice
          Dim Incentive_Value As Single = AllowableMilk * TotalPremiums_perKG
          Dim DHI_Value As Single = AllowableMilk * TotalDeductions_perKG
          ' ppd is scaled by 2.205 / 100 and paid per unit of milk: ppd 50 gives 1.1025, times 30
          ' = 33.075 per day.
          Dim pounds As Single = ppd / 100 * 2.205
          Dim PayPerDay As Single = AllowableMilk * pounds

          ' Premiums add to income and deductions subtract from it.
          DailyIncome = Protein_Value + Fat_Value + Other_Value + Incentive_Value - DHI_Value + PayPerDay

        End If

      Case "Replacement Heifer", "Growing/Finishing"
        ' Growing animals earn NetAnimalValue per unit of the smaller of ME- and MP-allowable
        ' gain.
        DailyIncome = NetAnimalValue * Math.Min(AdvOpt_C.ME_AllowableGain, AdvOpt_C.MP_AllowableGain)

      ' Any other animal type earns nothing, so the result is the negative ration cost.
      Case Else
        DailyIncome = 0
    End Select

    'Daily Income above Feed Cost = DailyIncome - RationCost

    Return DailyIncome - RationCost
  End Function

#Region "Changing the search type or number of solutions to find"

  ''' <summary>
  ''' Each search type is a preset for the genetic search. The three presets differ only in
  ''' population, generations and DMI sensitivity, which grow from 0 to 2. Any other index only
  ''' stores the search type.
  ''' </summary>
  Private Sub cboSearchType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboSearchType.SelectedIndexChanged
    If Not SettingUp Then
      My.Settings.AdvOpt_SearchType = cboSearchType.SelectedIndex

      Select Case cboSearchType.SelectedIndex
        Case 0
          My.Settings.AdvOpt_PopNum = 75
          My.Settings.AdvOpt_Generations = 15
          My.Settings.AdvOpt_Num_Current_Ration_Seeds = 1
          My.Settings.AdvOpt_Use_DMI_Sensitivity = True
          My.Settings.AdvOpt_DMI_Sensitivity = 1
          My.Settings.AdvOpt_TournamentSize = 4
          My.Settings.AdvOpt_Reproduction = 0 'percent of reproduction
          My.Settings.AdvOpt_Crossover = 70 'percent of crossover
          My.Settings.AdvOpt_Mutation = 30 'percent of mutation
          ' All presets share the same fixed random seed.
          My.Settings.AdvOpt_RandomSeed = 123456789
        Case 1
          My.Settings.AdvOpt_PopNum = 100
          My.Settings.AdvOpt_Generations = 20
          My.Settings.AdvOpt_Num_Current_Ration_Seeds = 1
          My.Settings.AdvOpt_Use_DMI_Sensitivity = True
          My.Settings.AdvOpt_DMI_Sensitivity = 5
          My.Settings.AdvOpt_TournamentSize = 4
          My.Settings.AdvOpt_Reproduction = 0 'percent of reproduction
          My.Settings.AdvOpt_Crossover = 70 'percent of crossover
          My.Settings.AdvOpt_Mutation = 30 'percent of mutation
          My.Settings.AdvOpt_RandomSeed = 123456789
        Case 2
          My.Settings.AdvOpt_PopNum = 150
          My.Settings.AdvOpt_Generations = 30
          My.Settings.AdvOpt_Num_Current_Ration_Seeds = 1
          My.Settings.AdvOpt_Use_DMI_Sensitivity = True
          My.Settings.AdvOpt_DMI_Sensitivity = 10
          My.Settings.AdvOpt_TournamentSize = 4
          My.Settings.AdvOpt_Reproduction = 0 'percent of reproduction
          My.Settings.AdvOpt_Crossover = 70 'percent of crossover
          My.Settings.AdvOpt_Mutation = 30 'percent of mutation
          My.Settings.AdvOpt_RandomSeed = 123456789
      End Select
      My.Settings.Save()
    End If
  End Sub


  ''' <summary>
  ''' When the maximum is lowered, the surplus stored rations are removed from the end of the list.
  ''' Going from 10 to 6 removes the last 4, and the grid is rebuilt either way.
  ''' </summary>
  Private Sub nudAdvOpt_MaxSolutions_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudAdvOpt_MaxSolutions.ValueChanged
    If Not SettingUp Then
      Dim old_MaxSols As Integer = My.Settings.AdvOpt_NumSolutions
      My.Settings.AdvOpt_NumSolutions = nudAdvOpt_MaxSolutions.Value
      My.Settings.Save()
      If nudAdvOpt_MaxSolutions.Value < old_MaxSols AndAlso Not IsNothing(AdvOpt_Rations) AndAlso AdvOpt_Rations.Count > 0 Then
        For i As Integer = 1 To old_MaxSols - nudAdvOpt_MaxSolutions.Value
          If AdvOpt_Rations.Count > 0 Then AdvOpt_Rations.RemoveAt(AdvOpt_Rations.Count - 1)
        Next

      End If
      SetUp_AdvOpt_Grid()
    End If
  End Sub

#End Region

#Region "Changing the results area on the Results tab of the Advanced Optimizer tab"



  Private Sub radAdvOpt_DM_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radAdvOpt_DM.CheckedChanged
    If Not SettingUp Then
      My.Settings.AdvOpt_ResultsInDM = radAdvOpt_DM.Checked
      My.Settings.Save()
      Call SetUp_AdvOpt_Grid()
    End If
  End Sub

  Private Sub radAdvOpt_AF_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radAdvOpt_AF.CheckedChanged
    If Not SettingUp Then
      ' Both radio handlers store radAdvOpt_DM.Checked, so whichever fires, the setting matches
      ' the DM button.
      My.Settings.AdvOpt_ResultsInDM = radAdvOpt_DM.Checked
      My.Settings.Save()
      Call SetUp_AdvOpt_Grid()
    End If
  End Sub


#End Region

#End Region

  ''' <summary>
  ''' The settings dialog is modal; the optimizer is set up again after it closes, whatever the user
  ''' chose.
  ''' </summary>
  Private Sub btnAdvOpt_Settings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdvOpt_Settings.Click
    Using frmAdvOpt_Settings As New frmAdvOpt_Settings
      frmAdvOpt_Settings.ShowDialog()
    End Using
    SetUp_AdvOpt()
  End Sub


  Private Sub btnAdvOpt_QS_Guide_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdvOpt_QS_Guide.Click
    Dim ud As String
    ' The guide is expected in the application's own directory.
    ud = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro AO Guide.pdf"
    Display_PDF("JALNENEX.Cattle.Pro Advanced Optimizer Guide", ud)
  End Sub

End Class
