' Lays out the feed pricing grid fpsvFeeds. SetupFeedColCellTypes gives each column a cell type,
' and SetupColumnHeaders writes a four-row header with labels, units and spanning group titles.
' Both walk the columns left to right from a start index. They lay down a fixed block of input
' columns, then one column per SelectedFPANuts entry when the show-nutrients setting is on, then
' three result columns (six for the "Both" display type), then one final column. Both read the
' same nutrient list and display-type setting, so changing either between the two calls gives them
' different column counts. Each sets the shared FeedColsEnd to the last column it reaches, and the
' header method also records FeedNameColNum and FeedAnalysisStartColNum.
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmFeedPricingAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column index of the Feed Name header, set by SetupColumnHeaders to one past its starting
    ''' column and used there to reset that header cell's spans.
    ''' </summary>
    Private FeedNameColNum As Int32
    ''' <summary>
    ''' First result column, just after the DM column and any nutrient columns. The RESULTS title in
    ''' header row 0 and the basis groups in row 1 are anchored here. Starting at 0 with no
    ''' nutrients it is 5.
    ''' </summary>
    Private FeedAnalysisStartColNum As Int32

    ''' <summary>
    ''' Nutrients that get their own columns, in list order, when frmFeedPricingShowNutrients is on.
    ''' Both methods iterate it, so it has to be assigned before either runs with that setting on,
    ''' since For Each over Nothing throws.
    ''' </summary>
    Private SelectedFPANuts As List(Of FPANutrient) ' All selected nuts.


    'Cell types.

    Private Sub SetupFeedColCellTypes(ByRef ColNum As Int32)

        ' ColNum is ByRef: it enters as the first column to format and leaves one past the last,
        ' so the caller can continue from there. The first two columns are left-aligned text, then
        ' a right-aligned price column and a dry-matter column follow.
        With fpsvFeeds
            .Columns(ColNum).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(ColNum).CellType = GeneralTextCT
            ColNum = ColNum + 1

            .Columns(ColNum).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(ColNum).CellType = GeneralTextCT
            ColNum = ColNum + 1

            .Columns(ColNum).HorizontalAlignment = CellHorizontalAlignment.Right
            .Columns(ColNum).CellType = FeedPriceCT
            ColNum = ColNum + 1

            .Columns(ColNum).CellType = FeedDMCT
            ColNum = ColNum + 1

            ' Each selected nutrient takes exactly one column with its own cell type, so this
            ' block adds SelectedFPANuts.Count columns.
            If My.Settings.frmFeedPricingShowNutrients Then
                For Each nut As FPANutrient In SelectedFPANuts
                    .Columns(ColNum).CellType = nut.CellType
                    ColNum = ColNum + 1
                Next
            End If

            ' The result block is three price columns for Dry Matter, As-Fed and any unrecognised
            ' setting value, and six for Both, the same counts SetupColumnHeaders uses for that
            ' setting.
            Select Case My.Settings.frmFeedPricingResultsDisplayType
                Case "Dry Matter"
                    .Columns(ColNum).CellType = FeedPriceCT
                    ColNum = ColNum + 1
                    .Columns(ColNum).CellType = FeedPriceCT
                    ColNum = ColNum + 1
                    .Columns(ColNum).CellType = FeedPriceCT
                    ColNum = ColNum + 1
                Case "As-Fed"
                    .Columns(ColNum).CellType = FeedPriceCT
                    ColNum = ColNum + 1
                    .Columns(ColNum).CellType = FeedPriceCT
                    ColNum = ColNum + 1
                    .Columns(ColNum).CellType = FeedPriceCT
                    ColNum = ColNum + 1
                Case "Both"
                    .Columns(ColNum).CellType = FeedPriceCT
                    ColNum = ColNum + 1
                    .Columns(ColNum).CellType = FeedPriceCT
                    ColNum = ColNum + 1
                    .Columns(ColNum).CellType = FeedPriceCT
                    ColNum = ColNum + 1
                    .Columns(ColNum).CellType = FeedPriceCT
                    ColNum = ColNum + 1
                    .Columns(ColNum).CellType = FeedPriceCT
                    ColNum = ColNum + 1
                    .Columns(ColNum).CellType = FeedPriceCT
                    ColNum = ColNum + 1
                Case Else
                    .Columns(ColNum).CellType = FeedPriceCT
                    ColNum = ColNum + 1
                    .Columns(ColNum).CellType = FeedPriceCT
                    ColNum = ColNum + 1
                    .Columns(ColNum).CellType = FeedPriceCT
                    ColNum = ColNum + 1
            End Select

            ' Final whole-number column; FeedColsEnd then holds its index, not the next free one.
            ' Starting at 0 with no nutrients and Dry Matter, columns 0-3 are inputs, 4-6 results
            ' and 7 this one, so FeedColsEnd is 7 and ColNum returns as 8.
            .Columns(ColNum).CellType = Decimal0Cell
            ColNum = ColNum + 1
            FeedColsEnd = ColNum - 1
        End With

    End Sub

    ''' <summary>
    ''' Fills header row 2 with labels and row 3 with units column by column, then puts spanning
    ''' group titles in rows 0 and 1. ColNum is ByVal, so the caller's value is unchanged. What this
    ''' leaves behind is FeedNameColNum, FeedAnalysisStartColNum, FeedColsEnd and the widths stored
    ''' in ColHeaderColWidth.
    ''' </summary>
    Private Sub SetupColumnHeaders(ColNum As Int32)
        'ColNum is the current Column number in the spreadsheet to set up headers for whatever nutrient is being processed.

        Dim NutUnits As String

        ' Every measured preferred header width is multiplied by this before storing, so a
        ' preferred width of 100 is stored as 90.
        Dim ColHeaderWidthPncnt As Single = 0.9F

        With fpsvFeeds.ColumnHeader
            'That way each row will have its own background color and span.
            .AutoText = HeaderAutoText.False
            'Set the number of rows in the column header.
            .RowCount = 4

            'Set fonts for all cells.
            .Rows(0).Font = My.Settings.ProgramFont
            .Rows(1).Font = My.Settings.ProgramFont
            .Rows(2).Font = My.Settings.ProgramFont
            .Rows(3).Font = My.Settings.ProgramFont

            'Set text wordwrap for all headers.
            Dim NutrientNameRenderer As New EnhancedColumnHeaderRenderer
            ' Wrapping is off, so the multi-line labels below break only where vbNewLine is
            ' inserted.
            NutrientNameRenderer.WordWrap = False
            .DefaultStyle.Renderer = NutrientNameRenderer

            'Clear out all cells and reset their properties to their default values.
            .Cells(0, 0, 1, .Columns.Count - 1).ResetValue() 'Clear existing values and reset other properties.

            ' Rows 0 and 1 were cleared above, while rows 2 and 3 are overwritten for each column
            ' below. The first column gets a blank label and blank units.
            .Cells(2, ColNum).Value = ""
            .Cells(3, ColNum).Value = ""
            ' Width is measured after this column's label and units are placed, so it reflects its
            ' own header text.
            ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
            ColNum = ColNum + 1
            .Cells(2, ColNum).Value = RM.GetString("Feed Name")
            .Cells(3, ColNum).Value = "" ' Name fields are editable.
            FeedNameColNum = ColNum
            ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
            ColNum = ColNum + 1
            .Cells(2, ColNum).Value = RM.GetString("Feed Type")
            .Cells(3, ColNum).Value = ""
            ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
            ColNum = ColNum + 1
            ' Price is per metric tonne in metric mode and per ton otherwise; the as-fed result
            ' columns below use the same units.
            If My.Settings.Metric Then
                ' Price units combine the currency setting with the translated per-tonne or
                ' per-ton word, e.g. with CurrencyUnits "$" the text is " ($/" plus that word plus
                ' ")".
                NutUnits = " (" & My.Settings.CurrencyUnits & "/" & RM.GetString("MT") & ")"

            Else
                NutUnits = " (" & My.Settings.CurrencyUnits & "/" & RM.GetString("Ton") & ")"
            End If
            .Cells(2, ColNum).Value = RM.GetString("Price")
            .Cells(3, ColNum).Value = NutUnits
            ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
            ColNum = ColNum + 1
            .Cells(2, ColNum).Value = RM.GetString("DM")
            .Cells(3, ColNum).Value = "%"
            ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
            ColNum = ColNum + 1

            Dim NutName As String
            ' Each nutrient header takes its label from ColHeaderName and its units from the
            ' metric or English units string, chosen by My.Settings.Metric.
            If My.Settings.frmFeedPricingShowNutrients Then
                For Each NutObject As FPANutrient In SelectedFPANuts
                    'These column headers should all be DM FTW.
                    If My.Settings.Metric Then
                        NutName = NutObject.MetricUnits
                    Else
                        NutName = NutObject.EnglishUnits
                    End If
                    'Energy has no label on concentration amounts for some reason.
                    If UCase(NutName).Contains("MCAL") OrElse UCase(NutName).Contains("MJ") Then
                        ' Energy units come from GetEnergyConcUnits. Every other nutrient looks up
                        ' its units label from NutName, the units of the current unit system.
                        NutUnits = GetEnergyConcUnits()
                    Else
                        ' Reached when the uppercased units contain neither MCAL nor MJ; units
                        ' such as "Mcal/kg" or "MJ/kg" take the energy branch instead.
                        NutUnits = "(" & RM.GetString(NutName) & ")"
                    End If

                    .Cells(2, ColNum).Value = NutObject.ColHeaderName
                    .Cells(3, ColNum).Value = NutUnits
                    ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
                    ColNum = ColNum + 1
                Next
            End If

            ' Recorded before the result columns are written, so the RESULTS span and basis groups
            ' know where to start. NutUnits is rebuilt here because the nutrient loop overwrote
            ' it.
            FeedAnalysisStartColNum = ColNum
            Dim NutUnitsDM As String
            If My.Settings.Metric Then
                NutUnits = " (" & My.Settings.CurrencyUnits & "/" & RM.GetString("MT") & ")"
                ' The dry-matter form is the as-fed form with the translated "(dm)" text added
                ' after the per-tonne or per-ton word, inside the same parentheses.
                NutUnitsDM = " (" & My.Settings.CurrencyUnits & "/" & RM.GetString("MT") & " " & RM.GetString("(dm)") & ")"
            Else
                NutUnits = " (" & My.Settings.CurrencyUnits & "/" & RM.GetString("Ton") & ")"
                NutUnitsDM = " (" & My.Settings.CurrencyUnits & "/" & RM.GetString("Ton") & " " & RM.GetString("(dm)") & ")"
            End If

            Select Case My.Settings.frmFeedPricingResultsDisplayType
                Case "Dry Matter"
                    ' In each result column a short placeholder label is set first and the width
                    ' measured with it, then the label is replaced by the multi-line translated
                    ' text. The stored width therefore follows the placeholder, not the final
                    ' label.
                    .Cells(2, ColNum).Value = "Value"
                    .Cells(3, ColNum).Value = NutUnitsDM
                    ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
                    .Cells(2, ColNum).Value = RM.GetString("Pred.") & vbNewLine & RM.GetString("Value")
                    ColNum = ColNum + 1

                    .Cells(2, ColNum).Value = "Actual"
                    .Cells(3, ColNum).Value = NutUnitsDM
                    ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
                    .Cells(2, ColNum).Value = RM.GetString("Actual") & vbNewLine & RM.GetString("Price")
                    ColNum = ColNum + 1

                    .Cells(2, ColNum).Value = "Actual"
                    .Cells(3, ColNum).Value = NutUnitsDM
                    ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
                    .Cells(2, ColNum).Value = RM.GetString("Pred.") & vbNewLine & RM.GetString("Minus") & vbNewLine & RM.GetString("Actual")
                    ColNum = ColNum + 1
                ' As-Fed uses the plain currency units; Dry Matter above uses the units carrying
                ' the dry-matter marker.
                Case "As-Fed"
                    .Cells(2, ColNum).Value = "Value"
                    .Cells(3, ColNum).Value = NutUnits
                    ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
                    .Cells(2, ColNum).Value = RM.GetString("Pred.") & vbNewLine & RM.GetString("Value")
                    ColNum = ColNum + 1

                    .Cells(2, ColNum).Value = "Actual"
                    .Cells(3, ColNum).Value = NutUnits
                    ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
                    .Cells(2, ColNum).Value = RM.GetString("Actual") & vbNewLine & RM.GetString("Price")
                    ColNum = ColNum + 1

                    .Cells(2, ColNum).Value = "Actual"
                    .Cells(3, ColNum).Value = NutUnits
                    ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
                    .Cells(2, ColNum).Value = RM.GetString("Pred.") & vbNewLine & RM.GetString("Minus") & vbNewLine & RM.GetString("Actual")
                    ColNum = ColNum + 1
                ' Both yields six columns: three on a dry-matter basis, then three as-fed. Row 1's
                ' groups at offsets 0 and 3 rely on that order.
                Case "Both"
                    .Cells(2, ColNum).Value = "Value"
                    .Cells(3, ColNum).Value = NutUnitsDM
                    ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
                    .Cells(2, ColNum).Value = RM.GetString("Pred.") & vbNewLine & RM.GetString("Value")
                    ColNum = ColNum + 1

                    .Cells(2, ColNum).Value = "Actual"
                    .Cells(3, ColNum).Value = NutUnitsDM
                    ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
                    .Cells(2, ColNum).Value = RM.GetString("Actual") & vbNewLine & RM.GetString("Price")
                    ColNum = ColNum + 1

                    .Cells(2, ColNum).Value = "Actual"
                    .Cells(3, ColNum).Value = NutUnitsDM
                    ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
                    .Cells(2, ColNum).Value = RM.GetString("Pred.") & vbNewLine & RM.GetString("Minus") & vbNewLine & RM.GetString("Actual")
                    ColNum = ColNum + 1

                    .Cells(2, ColNum).Value = "Value"
                    .Cells(3, ColNum).Value = NutUnits
                    ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
                    .Cells(2, ColNum).Value = RM.GetString("Pred.") & vbNewLine & RM.GetString("Value")
                    ColNum = ColNum + 1

                    .Cells(2, ColNum).Value = "Actual"
                    .Cells(3, ColNum).Value = NutUnits
                    ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
                    .Cells(2, ColNum).Value = RM.GetString("Actual") & vbNewLine & RM.GetString("Price")
                    ColNum = ColNum + 1

                    .Cells(2, ColNum).Value = "Actual"
                    .Cells(3, ColNum).Value = NutUnits
                    ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
                    .Cells(2, ColNum).Value = RM.GetString("Pred.") & vbNewLine & RM.GetString("Minus") & vbNewLine & RM.GetString("Actual")
                    ColNum = ColNum + 1
                ' Any other setting value gets the Dry Matter layout, matching the three-column
                ' fallback in SetupFeedColCellTypes.
                Case Else
                    .Cells(2, ColNum).Value = "Value"
                    .Cells(3, ColNum).Value = NutUnitsDM
                    ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
                    .Cells(2, ColNum).Value = RM.GetString("Pred.") & vbNewLine & RM.GetString("Value")
                    ColNum = ColNum + 1

                    .Cells(2, ColNum).Value = "Actual"
                    .Cells(3, ColNum).Value = NutUnitsDM
                    ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
                    .Cells(2, ColNum).Value = RM.GetString("Actual") & vbNewLine & RM.GetString("Price")
                    ColNum = ColNum + 1

                    .Cells(2, ColNum).Value = "Actual"
                    .Cells(3, ColNum).Value = NutUnitsDM
                    ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
                    .Cells(2, ColNum).Value = RM.GetString("Pred.") & vbNewLine & RM.GetString("Minus") & vbNewLine & RM.GetString("Actual")
                    ColNum = ColNum + 1
            End Select

            ' Last column, a percentage comparing predicted with actual; FeedColsEnd is left on
            ' it.
            .Cells(2, ColNum).Value = "Actual"
            .Cells(3, ColNum).Value = "%"
            ColHeaderColWidth(ColNum) = .Columns(ColNum).GetPreferredWidth * ColHeaderWidthPncnt
            .Cells(2, ColNum).Value = RM.GetString("Pred.") & vbNewLine & RM.GetString("Over") & vbNewLine & RM.GetString("Actual")
            ColNum = ColNum + 1
            ' Starting at 0 with no nutrients, the inputs take 0-4, FeedAnalysisStartColNum is 5,
            ' Dry Matter results take 5-7 and this column is 8, so FeedColsEnd is 8. With Both the
            ' results take 5-10 and FeedColsEnd is 11.
            FeedColsEnd = ColNum - 1

            'Clear out all column headers spans and set their spans to their default values.
            .Cells(0, 0).ColumnSpan = 1 'This column span setting does not work as long as the cell's spanned column is still there.
            .Cells(0, 0).RowSpan = 1
            ' Spans from an earlier call are set back to 1 before new spans are applied, so a
            ' layout built under other settings does not leave a merged cell at these anchors.
            .Cells(0, FeedNameColNum).ColumnSpan = 1
            .Cells(0, FeedNameColNum).RowSpan = 1

            'Set up master header properties.
            .Cells(0, FeedAnalysisStartColNum).ColumnSpan = 1
            .Cells(1, FeedAnalysisStartColNum).ColumnSpan = 1
            .Cells(1, FeedAnalysisStartColNum + 3).ColumnSpan = 1 'Bug:Start FP defect
            'Column spans are not treating columns as one, but instead spans each additional column header cell it spans.

            .Cells(0, 0).Value = RM.GetString("^^INPUTS")
            ' INPUTS always starts at column 0, not at the ColNum argument, and covers every
            ' column before FeedAnalysisStartColNum across rows 0 and 1.
            .Cells(0, 0).ColumnSpan = FeedAnalysisStartColNum - 0 - 0
            .Cells(0, 0).RowSpan = 2 'Setting a ColumnSpan is resetting values and other properties for the cell's current position while it's spanning over other cells.
            .Cells(0, 0).BackColor = Color.LightSeaGreen
            .Cells(0, FeedAnalysisStartColNum).Value = RM.GetString("^^RESULTS")
            ' A start of 5 and an end of 8 gives a span of 4, covering the three results plus the
            ' final percentage column.
            .Cells(0, FeedAnalysisStartColNum).ColumnSpan = FeedColsEnd - FeedAnalysisStartColNum + 1 'Setting a ColumnSpan is resetting values and other properties for the cell's current position while it's spanning over other cells.
            .Cells(0, FeedAnalysisStartColNum).BackColor = Color.LightBlue
            ' Row 1 groups the result columns by basis: one three-wide group, or two for Both,
            ' then a single green cell over the final percentage column. That cell sits at offset
            ' 3 or 6 because each group is three columns wide.
            Select Case My.Settings.frmFeedPricingResultsDisplayType
                Case "Dry Matter"
                    .Cells(1, FeedAnalysisStartColNum).Value = RM.GetString("Dry Matter Basis")
                    .Cells(1, FeedAnalysisStartColNum).ColumnSpan = 3
                    .Cells(1, FeedAnalysisStartColNum).BackColor = Color.LightSteelBlue
                    ' The cell over the percentage column carries no text; it exists only to
                    ' colour that part of row 1.
                    .Cells(1, FeedAnalysisStartColNum + 3).Value = ""
                    .Cells(1, FeedAnalysisStartColNum + 3).ColumnSpan = 1
                    .Cells(1, FeedAnalysisStartColNum + 3).BackColor = Color.LightGreen
                Case "As-Fed"
                    .Cells(1, FeedAnalysisStartColNum).Value = RM.GetString("As Fed Basis")
                    .Cells(1, FeedAnalysisStartColNum).ColumnSpan = 3
                    .Cells(1, FeedAnalysisStartColNum).BackColor = Color.AliceBlue
                    .Cells(1, FeedAnalysisStartColNum + 3).Value = ""
                    .Cells(1, FeedAnalysisStartColNum + 3).ColumnSpan = 1
                    .Cells(1, FeedAnalysisStartColNum + 3).BackColor = Color.LightGreen
                Case "Both"
                    .Cells(1, FeedAnalysisStartColNum).Value = RM.GetString("Dry Matter Basis")
                    .Cells(1, FeedAnalysisStartColNum).ColumnSpan = 3
                    .Cells(1, FeedAnalysisStartColNum).BackColor = Color.LightSteelBlue
                    .Cells(1, FeedAnalysisStartColNum + 3).Value = RM.GetString("As Fed Basis")
                    ' Second three-wide group, over the as-fed columns. Its span at offset 3 is
                    ' reset to 1 earlier, so the next layout for another setting does not keep it.
                    .Cells(1, FeedAnalysisStartColNum + 3).ColumnSpan = 3
                    .Cells(1, FeedAnalysisStartColNum + 3).BackColor = Color.AliceBlue
                    .Cells(1, FeedAnalysisStartColNum + 6).Value = ""
                    .Cells(1, FeedAnalysisStartColNum + 6).ColumnSpan = 1
                    .Cells(1, FeedAnalysisStartColNum + 6).BackColor = Color.LightGreen
                ' Unknown setting values repeat the Dry Matter grouping, in step with the header
                ' and cell-type fallbacks above.
                Case Else
                    .Cells(1, FeedAnalysisStartColNum).Value = RM.GetString("Dry Matter Basis")
                    .Cells(1, FeedAnalysisStartColNum).ColumnSpan = 3
                    .Cells(1, FeedAnalysisStartColNum).BackColor = Color.LightSteelBlue
                    .Cells(1, FeedAnalysisStartColNum + 3).Value = ""
                    .Cells(1, FeedAnalysisStartColNum + 3).ColumnSpan = 1
                    .Cells(1, FeedAnalysisStartColNum + 3).BackColor = Color.LightGreen
            End Select
        End With

    End Sub

End Class
