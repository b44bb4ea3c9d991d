' Builds the two grids of the specialty evaluation form: fpRecipe for the ration and fpOutputs for
' the ration outputs. SetUp_Ration_ORG rebuilds fpRecipe from C.Ration.Recipe with one row per
' feed, then a locked separator row and a total row tagged "Last Row", and finally calls
' SetUp_Ration_Excess_Rows. That method counts rows up to the "Last Row" tag and pads the sheet
' with blank locked rows through SetUp_Blank_Recipe_Row. SetUp_Ration_Outputs lays out a two-level
' header, fills one row per entry of C.RecipeOutputs through SetUp_Ration_Output_Row, and tags its
' last row the same way. Column widths are summed into RationWidth and RationOutputsWidth.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmSpecialtyEvaluationTool
  Inherits System.Windows.Forms.Form

  'Specialty Analysis Tool Form

#Region " Ration Grid Variables "
  ''' <summary>
  ''' Reset to False in SetUp_Ration_Outputs just before the output rows are rebuilt, so every
  ''' rebuild starts from the same value.
  ''' </summary>
  Private LastVisibleRowEven As Boolean
#End Region

  ''' <summary>
  ''' Each call starts again from zero rows, so running it again replaces the old recipe rows rather
  ''' than adding to them. It needs C, C.Ration and the Farm feed lookup to be ready before it runs.
  ''' </summary>
  Public Sub SetUp_Ration_ORG()

    'Description: 
    '  Set up ration spreadsheet


    Dim FeedID As String
    Dim NewPrice As Single
    Dim TempFeedType As String
    ' Starts as the "Feed" header text, so the tracked name is never shorter than the column
    ' header.
    Dim LongestFeedName As String = RM.GetString("Feed")
    Dim DM_AF_DecimalStr As String
    Dim DM_AF_Cell As NumberCellType
    ' Holds the index of the last recipe row after the loop. It stays -1 for an empty recipe, so
    ' the separator row then lands at row 0 and the total row at row 1.
    Dim rn As Integer = -1
    ' Keeps the largest number of decimals used by any feed row, so the total row can show as
    ' many. For example, one forage at "0.0" and one mineral at "0.000" give 3, which selects
    ' Decimal3Cell for the totals.
    Dim RecipeDecimalPlaces As Integer = 0
    Dim TempColList As New List(Of Single)
    Dim TempRowList As New List(Of Single)
    Dim gc As New GeneralCellType
    Dim tbc As New TextCellType

    ' The working-to-snapshot buttons get the same unit text as the DM and AF column headers, so
    ' their labels follow the Metric setting.
    btnSnapToWrk_DM.Picture = My.Resources.Camera
    With btnWrkToSnap_DM
      If My.Settings.Metric Then
        .Text = RM.GetString("kg/day") & " (" & RM.GetString("DM") & ")"
      Else
        .Text = RM.GetString("lbs/day") & " (" & RM.GetString("DM") & ")"
      End If
    End With

    btnSnapToWrk_AF.Picture = My.Resources.Camera
    With btnWrkToSnap_AF
      If My.Settings.Metric Then
        .Text = RM.GetString("kg/day") & " (" & RM.GetString("AF") & ")"
      Else
        .Text = RM.GetString("lbs/day") & " (" & RM.GetString("AF") & ")"
      End If
    End With

    ' Paired with ResumeLayout near the end, so the grid is not laid out again after every cell
    ' change.
    fpRecipe.SuspendLayout()
    'Set value of variable that holds total pounds of DM fed
    TotalDMFed = C.TotalDMFed

    'Fill Ration section properly
    With fpRecipe.Sheets(0)
      'Set spread background color to correct color for initial conditions
      .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
      .RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
      .SheetCornerStyle.BackColor = Color.WhiteSmoke

      .GrayAreaBackColor = Color.White

      .ColumnHeader.AutoText = HeaderAutoText.Blank
      .ColumnHeader.DefaultStyle.Renderer = ecr

      ' Only columns 0 to 4 are set up. Column 4 keeps the feed ID and is hidden.
      .Columns.Count = 7
      .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left
      .Columns(1).HorizontalAlignment = CellHorizontalAlignment.Center
      .Columns(2).HorizontalAlignment = CellHorizontalAlignment.Center
      .Columns(3).HorizontalAlignment = CellHorizontalAlignment.Center
      .Columns(4).HorizontalAlignment = CellHorizontalAlignment.Center

      ' Keeps the feed name column in view while the numeric columns scroll.
      .FrozenColumnCount = 1

      .RowHeader.AutoText = HeaderAutoText.Blank
      .RowHeader.Visible = False
      .RowHeader.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
      .RowHeader.Columns(0).VerticalAlignment = CellVerticalAlignment.Center

      .AlternatingRows(0).BackColor = My.Settings.OddRowColor
      .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

      .ColumnHeader.Cells(0, 0).Text = RM.GetString("Feed")
      .ColumnHeader.Cells(0, 0).RowSpan = .ColumnHeader.Rows.Count
      If My.Settings.Metric Then
        .ColumnHeader.Cells(0, 1).Text = RM.GetString("kg/day") & " (" & RM.GetString("DM") & ")"
      Else
        .ColumnHeader.Cells(0, 1).Text = RM.GetString("lbs/day") & " (" & RM.GetString("DM") & ")"
      End If

      If My.Settings.Metric Then
        .ColumnHeader.Cells(0, 2).Text = RM.GetString("kg/day") & " (" & RM.GetString("AF") & ")"
      Else
        .ColumnHeader.Cells(0, 2).Text = RM.GetString("lbs/day") & " (" & RM.GetString("AF") & ")"
      End If

      If My.Settings.Metric Then
        .ColumnHeader.Cells(0, 3).Text = RM.GetString("Cost") & " (" & My.Settings.CurrencyUnits & RM.GetString("/MT") & ")"
      Else
        .ColumnHeader.Cells(0, 3).Text = RM.GetString("Cost") & " (" & My.Settings.CurrencyUnits & RM.GetString("/Ton") & ")"
      End If

      .ColumnHeader.Cells(0, 4).Text = RM.GetString("Feed-ID")
      .Columns(4).Visible = False

      .Rows.Count = 0
      For RecipeLine As Integer = 0 To C.Ration.Recipe.Feeds.Count - 1
        .Rows.Count += 1
        rn = RecipeLine

        FeedID = C.Ration.Recipe.FeedID(RecipeLine)
        NewPrice = Farm(FeedID).WorkingPrice
        ' Groups each feed type by substring. Anything containing "Min/Vit" or "Additive" counts
        ' as MinVit, any other non-composite counts as Conc, and composites are grouped apart
        ' whatever their FeedType says.
        If Not Farm(FeedID).IsComposite Then
          TempFeedType = Farm(FeedID).FeedType
          If TempFeedType.Contains("Forage") Then
            TempFeedType = "Forage"
          ElseIf TempFeedType.Contains("Min/Vit") Then
            TempFeedType = "MinVit"
          ElseIf TempFeedType.Contains("Additive") Then
            TempFeedType = "MinVit"
          Else
            TempFeedType = "Conc"
          End If
        Else
          TempFeedType = "Composite"
        End If

        ' Names longer than Recipes_Grid_Max_Feed_Length are cut to that length. With a limit of
        ' 20, a 25-character name shows its first 20 characters, so LongestFeedName never grows
        ' past the limit.
        If GetSimplestFeedID(FeedID).Length <= My.Settings.Recipes_Grid_Max_Feed_Length Then
          .Cells(RecipeLine, 0).Value = GetSimplestFeedID(FeedID)
          If GetSimplestFeedID(FeedID).Length > LongestFeedName.Length Then
            LongestFeedName = GetSimplestFeedID(FeedID)
          End If
        Else
          .Cells(RecipeLine, 0).Value = GetSimplestFeedID(FeedID).Substring(0, CInt(My.Settings.Recipes_Grid_Max_Feed_Length))
          If LongestFeedName.Length < CInt(My.Settings.Recipes_Grid_Max_Feed_Length) Then
            LongestFeedName = GetSimplestFeedID(FeedID).Substring(0, CInt(My.Settings.Recipes_Grid_Max_Feed_Length))
          End If
        End If
        .Cells(RecipeLine, 0).Locked = True

        ' The feed's group decides which decimal-format setting applies to its DM and AF cells.
        Select Case TempFeedType
          Case "Forage"
            DM_AF_DecimalStr = My.Settings.ForagesDecimalStr
          Case "Conc"
            DM_AF_DecimalStr = My.Settings.ConcDecimalStr
          Case "MinVit"
            DM_AF_DecimalStr = My.Settings.MinVitDecimalStr
          Case "Composite"
            DM_AF_DecimalStr = My.Settings.CompositesDecimalStr
          Case Else
            DM_AF_DecimalStr = My.Settings.MinVitDecimalStr
        End Select
        ' Maps the format string to a prepared number cell type. Any string not listed uses six
        ' decimals.
        Select Case DM_AF_DecimalStr
          Case "0"
            DM_AF_Cell = Decimal0Cell
          Case "0.0"
            DM_AF_Cell = Decimal1Cell
            If RecipeDecimalPlaces < 1 Then
              RecipeDecimalPlaces = 1
            End If
          Case "0.00"
            DM_AF_Cell = Decimal2Cell
            If RecipeDecimalPlaces < 2 Then
              RecipeDecimalPlaces = 2
            End If
          Case "0.000"
            DM_AF_Cell = Decimal3Cell
            If RecipeDecimalPlaces < 3 Then
              RecipeDecimalPlaces = 3
            End If
          Case "0.0000"
            DM_AF_Cell = Decimal4Cell
            If RecipeDecimalPlaces < 4 Then
              RecipeDecimalPlaces = 4
            End If
          Case "0.00000"
            DM_AF_Cell = Decimal5Cell
            If RecipeDecimalPlaces < 5 Then
              RecipeDecimalPlaces = 5
            End If
          Case Else
            DM_AF_Cell = Decimal6Cell
            If RecipeDecimalPlaces < 6 Then
              RecipeDecimalPlaces = 6
            End If
        End Select
        ' DM and AF share the group's format, while cost always uses two decimals.
        .Cells(RecipeLine, 1).CellType = DM_AF_Cell
        .Cells(RecipeLine, 2).CellType = DM_AF_Cell
        .Cells(RecipeLine, 3).CellType = Decimal2Cell

        .Cells(RecipeLine, 1).Value = DisplayWeight(C.Ration.DMFed(FeedID))
        ' The DM, AF and cost cells stay editable, but the name cell is locked.
        .Cells(RecipeLine, 1).Locked = False

        .Cells(RecipeLine, 2).Value = DisplayWeight(C.Ration.AsFed(FeedID))
        .Cells(RecipeLine, 2).Locked = False

        .Cells(RecipeLine, 3).Value = DisplayPerTon(NewPrice)
        .Cells(RecipeLine, 3).Locked = False

        ' Keeps the full feed ID in the hidden column, because the shown name may be shortened.
        .Cells(RecipeLine, 4).Value = FeedID

        ' Composites are dark red when the password is missing, when the source is "BELTANIX"
        ' rather than the user, or when the formula is not displayed. Otherwise they are dark
        ' green for another source and blue for the user's own. Other feeds are purple only when
        ' their name matches SelectedEvaluation.
        If TempFeedType = "Composite" Then
          If Not Feed_Password_Present(Farm(FeedID).PWD) Then
            .Cells(RecipeLine, 0).ForeColor = Color.DarkRed
          ElseIf Farm(FeedID).Source <> My.Settings.UserID And Farm(FeedID).Source = "BELTANIX" Then
            .Cells(RecipeLine, 0).ForeColor = Color.DarkRed
          ElseIf Not Farm(FeedID).Display_Formula Then
            .Cells(RecipeLine, 0).ForeColor = Color.DarkRed
          Else
            If Farm(FeedID).Source <> My.Settings.UserID Then
              .Cells(RecipeLine, 0).ForeColor = Color.DarkGreen
            Else
              .Cells(RecipeLine, 0).ForeColor = Color.Blue
            End If
          End If
        Else
          If GetFeedName(FeedID) = SelectedEvaluation Then
            .Cells(RecipeLine, 0).ForeColor = Color.Purple
          Else
            .Cells(RecipeLine, 0).ForeColor = Color.Black
          End If
        End If

        .RowHeader.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
        .Rows(RecipeLine).VerticalAlignment = CellVerticalAlignment.General

        ' An empty tag marks a feed row. SetUp_Ration_Excess_Rows keeps counting until it finds
        ' the "Last Row" tag.
        .Rows(RecipeLine).Tag = ""
      Next RecipeLine

      ' The total row uses the widest decimal format found among the feeds.
      Select Case RecipeDecimalPlaces
        Case 0
          DM_AF_Cell = Decimal0Cell
        Case 1
          DM_AF_Cell = Decimal1Cell
        Case 2
          DM_AF_Cell = Decimal2Cell
        Case 3
          DM_AF_Cell = Decimal3Cell
        Case 4
          DM_AF_Cell = Decimal4Cell
        Case 5
          DM_AF_Cell = Decimal5Cell
        Case Else
          DM_AF_Cell = Decimal6Cell
      End Select

      ' Adds a blank separator row between the feeds and the total, with every visible cell
      ' locked.
      .Rows.Count += 1
      rn += 1
      .Cells(rn, 0).Locked = True
      .Cells(rn, 1).Locked = True
      .Cells(rn, 2).Locked = True
      .Cells(rn, 3).Locked = True

      .Rows.Count += 1
      rn += 1
      ' TotalRowNum records where the total row sits. On that row DM and AF stay editable, while
      ' the label and cost cells are locked.
      TotalRowNum = rn
      .Cells(rn, 0).Value = RM.GetString("Total")
      If RM.GetString("Total").Length > LongestFeedName.Length Then
        LongestFeedName = RM.GetString("Total")
      End If
      .Cells(rn, 1).CellType = DM_AF_Cell
      .Cells(rn, 2).CellType = DM_AF_Cell
      .Cells(rn, 3).CellType = TextCell
      .Cells(rn, 1).Value = DisplayWeight(TotalDMFed)
      ' The as-fed total comes from the recipe, based on the total DM.
      .Cells(rn, 2).Value = DisplayWeight(C.Ration.Recipe.Get_TotalAsFed(TotalDMFed))
      .Cells(rn, 3).Value = ""

      .Cells(rn, 0).Locked = True
      .Cells(rn, 1).Locked = False
      .Cells(rn, 2).Locked = False
      .Cells(rn, 3).Locked = True

      ' This tag is the marker SetUp_Ration_Excess_Rows uses to find the end of the real rows.
      .Rows(rn).Tag = "Last Row"

      ' Adds 30 spare rows. The loop below starts at TotalRowNum, so the total row and every spare
      ' row get a blank label and row-level locking, and the separator row above is locked too.
      .Rows.Count += 30

      .Rows(TotalRowNum - 1).Locked = True
      For i As Integer = TotalRowNum To .Rows.Count - 1
        .Rows(i).Label = " "
        .Rows(i).Locked = True
      Next

      ' The numeric columns get 1.4 times their preferred width. RationWidth adds up only columns
      ' 0 to 3, leaving out the hidden ID column.
      .Columns(0).Width = 1.0 * .Columns(0).GetPreferredWidth

      .Columns(1).Width = 1.4 * .Columns(1).GetPreferredWidth

      .Columns(2).Width = 1.4 * .Columns(2).GetPreferredWidth
      .Columns(3).Width = 1.4 * .Columns(3).GetPreferredWidth
      RationWidth = 0
      For i As Integer = 0 To 3
        RationWidth += .Columns(i).Width
      Next i
    End With

    ' May change the row count again, down to the number of rows that fit the grid when that is
    ' more than the real rows.
    SetUp_Ration_Excess_Rows()

    fpRecipe.ResumeLayout()
    fpRecipe.Focus()

    ' Handles pending window messages, so the rebuilt grid is drawn before the method returns.
    Application.DoEvents()

  End Sub

  ''' <summary>
  ''' Counts rows up to and including the first row tagged "Last Row". If that count is below
  ''' NumRowsToFit, the sheet is set to exactly that many rows and the rows added are blanked. For
  ''' example, 5 feeds put the total at row 6, so the count is 7. If 20 rows fit, a 37-row sheet
  ''' becomes 20 rows and rows 7 to 19 are blanked. If no row carries the tag, every row is counted.
  ''' </summary>
  Public Sub SetUp_Ration_Excess_Rows()
    Dim rowsneeded = NumRowsToFit(fpRecipe)
    If fpRecipe.ActiveSheet.Rows.Count > 0 Then 'If we already have rows...
      Dim n As Integer = 0
      For RecipeLine = 0 To fpRecipe.ActiveSheet.Rows.Count - 1 'Loop through every row in the current recipe
        If Not Trim(fpRecipe.ActiveSheet.Rows(RecipeLine).Tag) = "Last Row" Then ' If the row is not a total row, then increment the number of rows we currently have
          n = n + 1
        Else 'If the row is the total row, increment the number of rows we currently have and stop researching the recipe line by line
          n = n + 1
          Exit For
        End If
      Next
      ' When the real rows already fill the view, the row count is left as it is.
      If n < rowsneeded Then ' If we have to expand the number of rows...
        fpRecipe.ActiveSheet.Rows.Count = rowsneeded
        For i = n To rowsneeded - 1 'Only loop through the new rows and set them as a blank recipe rows
          SetUp_Blank_Recipe_Row(i)
        Next
        fpRecipe.VerticalScrollBarPolicy = ScrollBarPolicy.Always 'Make sure the scroll bar is showing
      Else 'If we do not have to expand the number of rows...
        fpRecipe.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded 'We don't need the scroll bar
      End If
    Else 'If there aren't any rows currently...
      fpRecipe.ActiveSheet.Rows.Count = rowsneeded 'Make the number of rows equal to the number we need to fit the page
      For i = 0 To rowsneeded - 1 'Loop through every row of the page
        SetUp_Blank_Recipe_Row(i) 'and set it as a blank row
      Next
      fpRecipe.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded 'Start off with no scroll bar (AsNeeded acts as 1 row is needed and scroll bar is currently not visible)
    End If

  End Sub

  ''' <summary>
  ''' Grows the sheet when Row is past the end, so callers may pass an index beyond the current
  ''' count. One text cell type is shared by all cells of the row.
  ''' </summary>
  Public Sub SetUp_Blank_Recipe_Row(ByVal Row As Integer)

    'Description: This procedure fills the indicated recipe line as a
    '   blank (disabled) row in the ration table with default values

    'Called from: SetUp_Ration_Excess_Rows

    Dim tb As New FarPoint.Win.Spread.CellType.TextCellType

    With fpRecipe.ActiveSheet
      If .Rows.Count - 1 < Row Then .Rows.Count = Row + 1
      For col As Integer = 0 To .Columns.Count - 1
        .Cells(Row, col).CellType = tb
        .Cells(Row, col).Text = " "
        .Cells(Row, col).Locked = True
      Next
      .SetRowExpandable(Row, False)
    End With

  End Sub

  ''' <summary>
  ''' Resize controls whether widths are worked out again and whether the spare output rows are
  ''' added.
  ''' </summary>
  Public Sub SetUp_Ration_Outputs(Optional ByVal Resize As Boolean = True)

    Dim stLongestString As String = ""

    fpOutputs.Font = My.Settings.ProgramFont

    fpOutputs.HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded


    fpOutputs.Sheets(0).AlternatingRows(0).BackColor = My.Settings.OddRowColor
    fpOutputs.Sheets(0).AlternatingRows(1).BackColor = My.Settings.EvenRowColor

    fpOutputs.FocusRenderer = noFocus


    With fpOutputs.Sheets(0)
      .RowHeader.AutoText = HeaderAutoText.Blank
      .ColumnHeader.AutoText = HeaderAutoText.Blank
      .GrayAreaBackColor = Color.White
      .ColumnHeader.DefaultStyle.Renderer = ecr

      .Columns.Count = 4
      .ColumnHeader.Rows.Count = 2

      ' The top header row groups the columns in pairs, snapshot (0 and 1) and proposed (2 and 3).
      ' The second row labels each pair as Official CNCPS and Altered.
      .ColumnHeader.Cells(0, 0).ColumnSpan = 2
      .ColumnHeader.Cells(0, 0).Text = RM.GetString("Snap Value (Original)")

      .ColumnHeader.Cells(1, 0).Text = RM.GetString("Official") & vbCrLf & RM.GetString("CNCPS")
      .ColumnHeader.Cells(1, 1).Text = RM.GetString("Altered")


      .ColumnHeader.Cells(0, 2).ColumnSpan = 2
      .ColumnHeader.Cells(0, 2).Text = RM.GetString("Value (Proposed)")

      .ColumnHeader.Cells(1, 2).Text = RM.GetString("Official") & vbCrLf & RM.GetString("CNCPS")
      .ColumnHeader.Cells(1, 3).Text = RM.GetString("Altered")

      .ColumnHeader.Rows(0).Height = .ColumnHeader.Rows(0).GetPreferredHeight
      .ColumnHeader.Rows(1).Height = .ColumnHeader.Rows(1).GetPreferredHeight

      ' Hiding the top header row hides its "Value (Proposed)" label as well as the snapshot
      ' label.
      If My.Settings.SpecAnalysisTool_Show_Snapshot_Columns = True Then
        .ColumnHeader.Rows(0).Visible = True
      Else
        .ColumnHeader.Rows(0).Visible = False
      End If

      .RowHeader.DefaultStyle.Renderer = erhr
      .RowHeader.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left

      ' With no ration, or with total DM of zero or below, the sheet is cut to a single locked row
      ' tagged "Last Row". This keeps the marker that the row logic looks for.
      If C Is Nothing OrElse Not C.TotalDMFed > 0 Then
        .Rows.Clear()
        .Rows.Count = 1
        .Rows(0).Locked = True
        .Rows(0).Tag = "Last Row"
      Else
        ' If C has DM but no outputs, the rows are left as they were.
        If C.RecipeOutputs.Count > 0 Then
          .Rows.Count = C.RecipeOutputs.Count
          LastVisibleRowEven = False
          For RowCounter As Integer = 0 To C.RecipeOutputs.Count - 1
            SetUp_Ration_Output_Row(RowCounter)
            .Rows(RowCounter).Tag = ""
          Next
          .Rows(.Rows.Count - 1).Tag = "Last Row"
        End If
      End If

      If .Columns.Count > 0 Then
        .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = CellHorizontalAlignment.Center
        .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = CellVerticalAlignment.Center
      End If

      If Resize Then
        For i As Integer = 0 To .Rows.Count - 1
          ' Sets the row header width from the longest visible label, capped at 25 characters. For
          ' example, a 10-character label at font size 9 gives 1.01 × 90 = 90.9.
          If (.Rows(i).Visible AndAlso .Rows(i).Label.Length > stLongestString.Length) Then
            stLongestString = .Rows(i).Label
          End If
        Next i
        If stLongestString.Length < 25 Then
          .RowHeader.Columns(0).Width = 1.01 * (fpOutputs.Font.Size * stLongestString.Length)
        Else
          .RowHeader.Columns(0).Width = 1.01 * (fpOutputs.Font.Size * 25)
        End If

        ' With the snapshot setting off, columns 0 and 1 get zero width and are hidden, so they
        ' add nothing to RationOutputsWidth.
        If My.Settings.SpecAnalysisTool_Show_Snapshot_Columns = True Then
          .Columns(0).Width = 1.0 * .GetPreferredColumnWidth(0, False, False, False)
          .Columns(1).Width = 1.0 * .GetPreferredColumnWidth(1, False, False, False)
          .Columns(0).Visible = True
          .Columns(1).Visible = True
        Else
          .Columns(0).Width = 0
          .Columns(1).Width = 0
          .Columns(0).Visible = False
          .Columns(1).Visible = False
        End If


        .Columns(2).Width = 1.0 * .GetPreferredColumnWidth(2, False, False, False)
        .Columns(3).Width = 1.0 * .GetPreferredColumnWidth(3, False, False, False)

        ' The total width adds the row header to all four columns and is stored for use outside
        ' this method.
        RationOutputsWidth = CInt(.RowHeader.Columns(0).Width)
        RationOutputsWidth += .Columns(0).Width
        RationOutputsWidth += .Columns(1).Width
        RationOutputsWidth += .Columns(2).Width
        RationOutputsWidth += .Columns(3).Width

        ' Spare output rows are only added when Resize is True.
        SetUp_Ration_Outputs_Excess_Rows()
      End If
    End With
  End Sub

End Class
