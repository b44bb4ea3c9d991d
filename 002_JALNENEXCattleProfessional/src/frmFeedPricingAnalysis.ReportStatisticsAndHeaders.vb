' Builds two parts of the feed pricing analysis print report as C1 preview render tables.
' CreateFPAReportStatisticsTable turns the regression held in a clsFPA object into a statistics
' block. The block shows R squared, intercept and observation count, then the per-nutrient slopes
' packed four to a cell. SetupColumnHeadersForReport fills the four header rows of the main feed
' table with input columns, optional nutrient columns and result columns, where the display type
' setting decides which result columns appear. It also stores FeedNameColNum,
' FeedAnalysisStartColNum and FeedColsEnd on the form, which tell other code where each column
' block begins and ends; these values hold only after it has run. Both routines take their labels
' from RM and read the form's selected nutrient lists.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports C1.C1Report
Imports C1.C1Preview
Imports C1.Win.C1Chart


Partial Public Class frmFeedPricingAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a new table with three 0.5 cm rows. Column 0 holds bold labels and column 1 their
    ''' values. Column 2 holds a bold slopes label spanning all three rows, and each later column
    ''' holds one cell of up to four slope lines, also spanning the rows. Parameters(0) of the fit
    ''' is shown as the intercept and Parameters(i) as the slope for SelectedNutrients(i - 1), so
    ''' the parameter list must hold at least one more entry than there are selected nutrients. When
    ''' FPA is Nothing or no nutrient is selected, the value cells stay blank and no slope columns
    ''' are added.
    ''' </summary>
    Private Function CreateFPAReportStatisticsTable(ByVal FPA As clsFPA, ByVal FPAHeaderInfo As clsFPAReportHeaderInfo, ByRef curX As Single, ByRef curY As Single, Optional ByVal Ypos As Single = -1) As C1.C1Preview.RenderTable

        ' Both fonts take the program font's name at 8 points; the bold one marks the label cells.
        Dim SectionDefaultFont As New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
        Dim SectionDefaultFontBold As New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)

        Dim RsqRowLabel As String = RM.GetString("R Squared")
        Dim InterceptRowLabel As String = RM.GetString("Intercept")
        Dim ObsRowLabel As String = RM.GetString("Observations")
        ' The slope label takes two lines, the second naming the currency and unit basis the
        ' slopes are given in.
        Dim SlopesRowLabel As String = RM.GetString("Slopes") & ControlChars.NewLine & "(" & CurrencySymbol & " " & RM.GetString("per Unit") & ")"
        Dim StrRsq As String = ""
        Dim StrIntercept As String = ""
        Dim StrObs As String = ""
        ' SlopesArr gets one string per slope column, each being up to four slope lines joined by
        ' new lines.
        Dim SlopesArr As New List(Of String)
        ' SlopeArr has slots 0 to 50 and is filled from slot 1, one slot per selected nutrient, so
        ' slot 0 stays empty.
        Dim SlopeArr(50) As String
        Dim i As Integer            ' generic index variable
        ' Starts at -1 so the first Add moves it to 0; it always points at the cell currently
        ' being filled.
        Dim SlopeRow As Integer = -1
        Dim Slope As Double = 0
        Dim FormatStr As String = ""
        Dim NutName As Double = 0
        Dim ColHeaderName As String = ""
        Dim FPANutIndex As Integer = 0
        Dim SlopeCellCol As Integer = 0
        Dim RT1 As C1.C1Preview.RenderTable
        Dim CellData As String

        ' Statistics Section
        ' Add R Squared, Intercept, Observations and nutrient slopes, if available
        If Not IsNothing(FPA) And SelectedNutrients.Count > 0 Then
            ' R squared is always shown with three decimals, so 0.8734 prints as 0.873.
            StrRsq = Format(FPA.RSquared, "0.000")
            ' The intercept goes through DisplayPerTon before formatting, and the format string is
            ' chosen from the converted value, not the raw parameter.
            Slope = DisplayPerTon(FPA.Parameters(0))
            FormatStr = GetAppropriateFormatString(Slope)
            StrIntercept = Format(Slope, FormatStr)
            StrObs = FPA.Observations.ToString
            ' Slope parameters start at index 1 while SelectedNutrients starts at 0, hence the i -
            ' 1 lookups below.
            For i = 1 To SelectedNutrients.Count
                Slope = DisplayPerTon(FPA.Parameters(i))
                FormatStr = GetAppropriateFormatString(Slope)
                ' A nutrient not found in FPANutrientsList is labelled with its property name instead of
                ' a column header name.
                FPANutIndex = modFeedPricingAnalysis.FPANutrientsList.FindIndex(Function(p) p.PropertyName = SelectedNutrients(i - 1))
                ' FindIndex gives -1 when no property name matches; if several match, the first is
                ' used.
                If FPANutIndex >= 0 Then
                    ColHeaderName = modFeedPricingAnalysis.FPANutrientsList(FPANutIndex).ColHeaderName
                Else
                    ColHeaderName = SelectedNutrients(i - 1)
                End If
                ' Each entry reads as the header name, an equals sign and the slope in the format
                ' chosen for that value.
                SlopeArr(i) = ColHeaderName & " = " & Format(Slope, FormatStr)
                ' (i - 1 + 4) Mod 4 equals (i - 1) Mod 4, so nutrients 1, 5, 9 and so on each open
                ' a new cell. With six nutrients, 1 to 4 fill the first cell and 5 and 6 a second
                ' one.
                If ((i - 1 + 4) Mod 4 = 0) Then
                    ' if (i - 1 + 4) [0...] is evenly divisible by 4, then it is time to start a new row
                    SlopesArr.Add(SlopeArr(i))
                    SlopeRow += 1
                Else
                    ' Later nutrients are appended to the most recently opened cell, which
                    ' SlopeRow indexes.
                    SlopesArr(SlopeRow) = SlopesArr(SlopeRow) & ControlChars.NewLine & SlopeArr(i)
                End If
            Next
        Else
            ' Empty strings leave the value cells blank while the row labels are still printed.
            StrRsq = ""
            StrIntercept = ""
            StrObs = ""
        End If
        RT1 = New C1.C1Preview.RenderTable
        With RT1
            .Style.Font = SectionDefaultFont
            ' Every cell gets a black grid line, and text is centred both ways unless a cell
            ' overrides it, as the slope cells do.
            .Style.GridLines.All = New LineDef(Color.Black)
            .Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
            .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .CellStyle.Padding.All = FPAReportStdPaddingAll
            .ColumnSizingMode = C1.C1Preview.TableSizingModeEnum.Auto
            ' Rows 0 to 2 of columns 0 and 1 hold label and value pairs; writing these cells is
            ' what gives the table its three rows.
            .Cells(0, 0).Text = RsqRowLabel
            .Cells(0, 0).Style.Font = SectionDefaultFontBold
            .Cells(0, 1).Text = StrRsq
            .Cells(1, 0).Text = InterceptRowLabel
            .Cells(1, 0).Style.Font = SectionDefaultFontBold
            .Cells(1, 1).Text = StrIntercept
            .Cells(2, 0).Text = ObsRowLabel
            .Cells(2, 0).Style.Font = SectionDefaultFontBold
            .Cells(2, 1).Text = StrObs
            .Cells(0, 2).Text = SlopesRowLabel
            .Cells(0, 2).Style.Font = SectionDefaultFontBold
            ' Spanning three rows keeps the slopes label beside all three statistics.
            .Cells(0, 2).SpanRows = 3
            SlopeCellCol = 2
            ' Slope cells start at column 3 and are aligned left and top, so their stacked lines
            ' read as a list.
            For Each CellData In SlopesArr
                SlopeCellCol += 1
                .Cells(0, SlopeCellCol).Text = CellData
                .Cells(0, SlopeCellCol).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                .Cells(0, SlopeCellCol).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Top
                .Cells(0, SlopeCellCol).CellStyle.Padding.Left = "0.1in"
                .Cells(0, SlopeCellCol).SpanRows = 3
                ' Each slope column is fixed at 1.5 inches, however many lines it holds.
                .Cols(SlopeCellCol).Width = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Inch)
            Next
            ' Only rows 0 to 2 are used, so this sets three rows to 0.5 cm each.
            For i = 0 To .Rows.Count - 1
                .Rows(i).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
            Next
            ' The first three columns (labels, values, slopes label) are fixed at 1 inch each.
            .Cols(0).Width = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Inch)
            .Cols(1).Width = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Inch)
            .Cols(2).Width = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Inch)
            ' Every width above is set in inches, so their values can be summed directly; with two
            ' slope columns the total is 1 + 1 + 1 + 1.5 + 1.5 = 6 inches.
            Dim w As Double = 0
            For i = 0 To .Cols.Count - 1
                w += .Cols(i).Width.Value
            Next i
            ' The table width is set to that sum so it matches its fixed column widths.
            .Width = New C1.C1Preview.Unit(w, C1.C1Preview.UnitTypeEnum.Inch)
        End With
        Return RT1
    End Function

    ''' <summary>
    ''' Fills header rows 0 to 3 of RT1 and marks them as a page header group. Columns are numbered
    ''' left to right through PageColNum in this order: feed name, feed type, price and dry matter,
    ''' then one column per entry in SelectedFPANuts when DisplayNutrientsInReport is True, then the
    ''' result columns. Row 0 holds the INPUTS and RESULTS bands, row 1 the basis labels, row 2 the
    ''' column names and row 3 their units.
    ''' </summary>
    Private Sub SetupColumnHeadersForReport(ByRef RT1 As RenderTable, Optional DisplayNutrientsInReport As Boolean = False)
        ' Running column index; after each column is written it is advanced to the next free one.
        Dim PageColNum As Integer = 0
        Dim nut As FPANutrient
        Dim units As String

        Dim SectionDefaultFont As New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
        Dim SectionDefaultFontBold As New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)

        ' The 10-point bold font is used only for row 0, the group band row.
        Dim RSec1 As New Font(My.Settings.ProgramFont.Name, 10, FontStyle.Regular)
        Dim RSec1Bold As New Font(My.Settings.ProgramFont.Name, 10, FontStyle.Bold)

        With RT1
            .ColumnSizingMode = C1.C1Preview.TableSizingModeEnum.Auto
            .Style.Font = SectionDefaultFont
            .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
            ' RowGroups(0, 4) covers rows 0 to 3, and TableHeaderEnum.Page repeats them at the top
            ' of each page the table runs onto.
            .RowGroups(0, 4).Header = C1.C1Preview.TableHeaderEnum.Page
            With .Rows(0)
                .Style.Font = RSec1Bold
                .Style.WordWrap = False
                .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                .Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
            End With
            With .Rows(1)
                .Style.Font = SectionDefaultFontBold
                .Style.WordWrap = False
                .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                .Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
            End With
            With .Rows(2)
                .Style.Font = SectionDefaultFontBold
                .Style.WordWrap = False
                .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                .Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
            End With
            ' Row 3, the units row, gets no font of its own and keeps the table's regular 8-point
            ' font.
            With .Rows(3)
                .Style.WordWrap = False
                .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                .Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
            End With
            ' Feed name and feed type span rows 2 and 3 because they have no unit line.
            .Cells(2, PageColNum).Text = RM.GetString("Feed Name")
            .Cells(2, PageColNum).SpanRows = 2
            .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            ' FeedNameColNum is a form field; it is always 0 here, since PageColNum starts at 0.
            FeedNameColNum = PageColNum
            PageColNum += 1
            .Cells(2, PageColNum).Text = RM.GetString("Feed Type")
            .Cells(2, PageColNum).SpanRows = 2
            .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            PageColNum += 1
            ' The price unit line shows currency per metric ton or per ton, depending on the
            ' Metric setting.
            If My.Settings.Metric Then
                units = " (" & My.Settings.CurrencyUnits & "/" & RM.GetString("MT") & ")"
            Else
                units = " (" & My.Settings.CurrencyUnits & "/" & RM.GetString("Ton") & ")"
            End If
            .Cells(2, PageColNum).Text = RM.GetString("Price")
            .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Cells(3, PageColNum).Text = units
            .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            PageColNum += 1
            ' The dry matter column shows a percent sign as its unit.
            .Cells(2, PageColNum).Text = RM.GetString("DM")
            .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Cells(3, PageColNum).Text = "%"
            .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            PageColNum += 1
            ' Add nutrients to report - column header and units for each
            If DisplayNutrientsInReport Then
                ' Each selected nutrient adds one column, in the order of SelectedFPANuts, with
                ' its header name in row 2 and its units in row 3.
                For Each nut In SelectedFPANuts
                    If My.Settings.Metric Then
                        units = nut.MetricUnits
                    Else
                        units = nut.EnglishUnits
                    End If
                    ' Energy units are found by a case-insensitive search for MCAL or MJ and
                    ' replaced by the text from GetEnergyConcUnits. Any other unit string is
                    ' looked up in RM and shown in parentheses.
                    If UCase(units).Contains("MCAL") OrElse UCase(units).Contains("MJ") Then
                        units = GetEnergyConcUnits()
                    Else
                        units = "(" & RM.GetString(units) & ")"
                    End If
                    .Cells(2, PageColNum).Text = nut.ColHeaderName
                    .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(3, PageColNum).Text = units
                    .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    PageColNum += 1
                Next nut
            End If

            ' This is where the feed analysis data starts
            FeedAnalysisStartColNum = PageColNum

            ' The unit strings are rebuilt here because the nutrient loop above overwrites units.
            ' After this, units holds the as-fed price unit and FormatStr the dry matter one;
            ' FormatStr is a label, not a number format.
            Dim FormatStr As String
            If My.Settings.Metric Then
                units = " (" & My.Settings.CurrencyUnits & "/" & RM.GetString("MT") & ")"
                FormatStr = " (" & My.Settings.CurrencyUnits & "/" & RM.GetString("MT") & " " & RM.GetString("(dm)") & ")"
            Else
                units = " (" & My.Settings.CurrencyUnits & "/" & RM.GetString("Ton") & ")"
                FormatStr = " (" & My.Settings.CurrencyUnits & "/" & RM.GetString("Ton") & " " & RM.GetString("(dm)") & ")"
            End If
            ' The display type setting picks the result columns. Dry Matter, As-Fed and any
            ' unrecognised value each add three columns: predicted value, actual price, and
            ' predicted minus actual. Dry Matter and unrecognised values use the dry matter unit
            ' and As-Fed uses the as-fed unit. Both adds the three dry matter columns followed by
            ' the three as-fed ones.
            Select Case My.Settings.frmFeedPricingResultsDisplayType
                Case "Dry Matter"
                    .Cells(3, PageColNum).Text = FormatStr
                    .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(2, PageColNum).Text = RM.GetString("Pred.") & ControlChars.NewLine & RM.GetString("Value")
                    .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    PageColNum += 1
                    .Cells(3, PageColNum).Text = FormatStr
                    .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(2, PageColNum).Text = RM.GetString("Actual") & ControlChars.NewLine & RM.GetString("Price")
                    .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    PageColNum += 1
                    .Cells(3, PageColNum).Text = FormatStr
                    .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(2, PageColNum).Text = RM.GetString("Pred.") & ControlChars.NewLine & RM.GetString("Minus") & ControlChars.NewLine & RM.GetString("Actual")
                    .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    PageColNum += 1
                Case "As-Fed"
                    .Cells(3, PageColNum).Text = units
                    .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(2, PageColNum).Text = RM.GetString("Pred.") & ControlChars.NewLine & RM.GetString("Value")
                    .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    PageColNum += 1
                    .Cells(3, PageColNum).Text = units
                    .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(2, PageColNum).Text = RM.GetString("Actual") & ControlChars.NewLine & RM.GetString("Price")
                    .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    PageColNum += 1
                    .Cells(3, PageColNum).Text = units
                    .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(2, PageColNum).Text = RM.GetString("Pred.") & ControlChars.NewLine & RM.GetString("Minus") & ControlChars.NewLine & RM.GetString("Actual")
                    .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    PageColNum += 1
                ' Both adds six columns, which is why the basis bands below place the as-fed band
                ' at FeedAnalysisStartColNum + 3.
                Case "Both"
                    .Cells(3, PageColNum).Text = FormatStr
                    .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(2, PageColNum).Text = RM.GetString("Pred.") & ControlChars.NewLine & RM.GetString("Value")
                    .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    PageColNum += 1
                    .Cells(3, PageColNum).Text = FormatStr
                    .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(2, PageColNum).Text = RM.GetString("Actual") & ControlChars.NewLine & RM.GetString("Price")
                    .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    PageColNum += 1
                    .Cells(3, PageColNum).Text = FormatStr
                    .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(2, PageColNum).Text = RM.GetString("Pred.") & ControlChars.NewLine & RM.GetString("Minus") & ControlChars.NewLine & RM.GetString("Actual")
                    .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    PageColNum += 1
                    .Cells(3, PageColNum).Text = units
                    .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(2, PageColNum).Text = RM.GetString("Pred.") & ControlChars.NewLine & RM.GetString("Value")
                    .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    PageColNum += 1
                    .Cells(3, PageColNum).Text = units
                    .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(2, PageColNum).Text = RM.GetString("Actual") & ControlChars.NewLine & RM.GetString("Price")
                    .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    PageColNum += 1
                    .Cells(3, PageColNum).Text = units
                    .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(2, PageColNum).Text = RM.GetString("Pred.") & ControlChars.NewLine & RM.GetString("Minus") & ControlChars.NewLine & RM.GetString("Actual")
                    .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    PageColNum += 1
                ' Any other setting value falls back to the same dry matter layout as Dry Matter.
                Case Else
                    .Cells(3, PageColNum).Text = FormatStr
                    .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(2, PageColNum).Text = RM.GetString("Pred.") & ControlChars.NewLine & RM.GetString("Value")
                    .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    PageColNum += 1
                    .Cells(3, PageColNum).Text = FormatStr
                    .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(2, PageColNum).Text = RM.GetString("Actual") & ControlChars.NewLine & RM.GetString("Price")
                    .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    PageColNum += 1
                    .Cells(3, PageColNum).Text = FormatStr
                    .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(2, PageColNum).Text = RM.GetString("Pred.") & ControlChars.NewLine & RM.GetString("Minus") & ControlChars.NewLine & RM.GetString("Actual")
                    .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    PageColNum += 1
            End Select
            ' A percentage column for predicted over actual always closes the results, whatever
            ' the display type.
            .Cells(3, PageColNum).Text = "%"
            .Cells(3, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Cells(2, PageColNum).Text = RM.GetString("Pred.") & ControlChars.NewLine & RM.GetString("Over") & ControlChars.NewLine & RM.GetString("Actual")
            .Cells(2, PageColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            ' After this increment PageColNum is one past the last result column, so FeedColsEnd
            ' is taken as PageColNum - 1.
            PageColNum += 1

            ' This is where the feed analysis data ends
            FeedColsEnd = PageColNum - 1

            ' This is where the group headers are added to span 2 or more cells
            .Cells(0, 0).SpanCols = 1
            ' The band cells have their spans set back to one before the band layout below sets
            ' them, so span values already on these cells do not carry into it.
            .Cells(0, 0).SpanRows = 1
            .Cells(0, FeedNameColNum).SpanCols = 1
            .Cells(0, FeedNameColNum).SpanRows = 1
            .Cells(0, FeedAnalysisStartColNum).SpanCols = 1
            .Cells(1, FeedAnalysisStartColNum).SpanCols = 1
            .Cells(1, FeedAnalysisStartColNum + 3).SpanCols = 1
            ' INPUTS covers rows 0 and 1 over every input column; with no nutrient columns
            ' FeedAnalysisStartColNum is 4, so it spans columns 0 to 3.
            .Cells(0, 0).Text = RM.GetString("^^INPUTS")
            .Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Cells(0, 0).SpanCols = FeedAnalysisStartColNum - 0 - 0
            .Cells(0, 0).SpanRows = 2
            .Cells(0, 0).Style.BackColor = Color.LightSeaGreen
            ' RESULTS spans from the first to the last result column: 4 columns for a three-column
            ' layout plus the percentage column, or 7 for Both.
            .Cells(0, FeedAnalysisStartColNum).Text = RM.GetString("^^RESULTS")
            .Cells(0, FeedAnalysisStartColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Cells(0, FeedAnalysisStartColNum).SpanCols = FeedColsEnd - FeedAnalysisStartColNum + 1
            .Cells(0, FeedAnalysisStartColNum).Style.BackColor = Color.LightBlue
            ' Row 1 puts a basis label over each group of three result columns and leaves an empty
            ' green cell over the percentage column, at offset 3, or offset 6 for Both. These
            ' offsets must match the column counts added by the earlier Select Case.
            Select Case My.Settings.frmFeedPricingResultsDisplayType
                Case "Dry Matter"
                    .Cells(1, FeedAnalysisStartColNum).Text = RM.GetString("Dry Matter Basis")
                    .Cells(1, FeedAnalysisStartColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(1, FeedAnalysisStartColNum).SpanCols = 3
                    .Cells(1, FeedAnalysisStartColNum).Style.BackColor = Color.LightSteelBlue
                    .Cells(1, FeedAnalysisStartColNum + 3).Text = ""
                    .Cells(1, FeedAnalysisStartColNum + 3).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(1, FeedAnalysisStartColNum + 3).SpanCols = 1
                    .Cells(1, FeedAnalysisStartColNum + 3).Style.BackColor = Color.LightGreen
                Case "As-Fed"
                    .Cells(1, FeedAnalysisStartColNum).Text = RM.GetString("As Fed Basis")
                    .Cells(1, FeedAnalysisStartColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(1, FeedAnalysisStartColNum).SpanCols = 3
                    .Cells(1, FeedAnalysisStartColNum).Style.BackColor = Color.AliceBlue
                    .Cells(1, FeedAnalysisStartColNum + 3).Text = ""
                    .Cells(1, FeedAnalysisStartColNum + 3).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(1, FeedAnalysisStartColNum + 3).SpanCols = 1
                    .Cells(1, FeedAnalysisStartColNum + 3).Style.BackColor = Color.LightGreen
                Case "Both"
                    .Cells(1, FeedAnalysisStartColNum).Text = RM.GetString("Dry Matter Basis")
                    .Cells(1, FeedAnalysisStartColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(1, FeedAnalysisStartColNum).SpanCols = 3
                    .Cells(1, FeedAnalysisStartColNum).Style.BackColor = Color.LightSteelBlue
                    .Cells(1, FeedAnalysisStartColNum + 3).Text = RM.GetString("As Fed Basis")
                    .Cells(1, FeedAnalysisStartColNum + 3).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(1, FeedAnalysisStartColNum + 3).SpanCols = 3
                    .Cells(1, FeedAnalysisStartColNum + 3).Style.BackColor = Color.AliceBlue
                    .Cells(1, FeedAnalysisStartColNum + 6).Text = ""
                    .Cells(1, FeedAnalysisStartColNum + 6).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(1, FeedAnalysisStartColNum + 6).SpanCols = 1
                    .Cells(1, FeedAnalysisStartColNum + 6).Style.BackColor = Color.LightGreen
                ' Falls back to the dry matter band, matching the fallback used for the result
                ' column headers.
                Case Else
                    .Cells(1, FeedAnalysisStartColNum).Text = RM.GetString("Dry Matter Basis")
                    .Cells(1, FeedAnalysisStartColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(1, FeedAnalysisStartColNum).SpanCols = 3
                    .Cells(1, FeedAnalysisStartColNum).Style.BackColor = Color.LightSteelBlue
                    .Cells(1, FeedAnalysisStartColNum + 3).Text = ""
                    .Cells(1, FeedAnalysisStartColNum + 3).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(1, FeedAnalysisStartColNum + 3).SpanCols = 1
                    .Cells(1, FeedAnalysisStartColNum + 3).Style.BackColor = Color.LightGreen
            End Select
        End With

    End Sub

End Class
