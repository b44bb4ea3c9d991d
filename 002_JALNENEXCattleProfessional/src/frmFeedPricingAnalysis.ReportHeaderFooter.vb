' Builds the printable pieces of the feed pricing analysis report as C1Preview render objects and
' appends them to a C1PrintDocument. CreateFPAReport drives the layout: it calls FPAReportTitle
' and CreateFPAHeaderTable, then helpers defined elsewhere that fill the data table, then adds a
' statistics table, an optional signature block and an optional page break. The document body
' receives these pieces in sequence, so their order in the body is the order they print.
' Generate_Report_Header and the two Get_Report_Footer overloads build page header and footer
' blocks from settings and logos. IsFPAReportOpen scans the main form's MDI children for an open
' report window with this report's title.
#Region "Imports"

Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Preview
#End Region

Partial Public Class frmFeedPricingAnalysis
    Inherits System.Windows.Forms.Form

#Region "Private Variables"

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' The header layout is chosen by whether HeaderText is non-empty and whether imgLogo is
    ''' present. If both are missing, the result is a table with no cells set. imgSecondaryLogo is
    ''' placed only when imgLogo is also present.
    ''' </summary>
    Private Function Generate_Report_Header(ByVal HeaderText As String, ByVal imgLogo As C1.C1Preview.RenderImage, ByVal imgSecondaryLogo As C1.C1Preview.RenderImage) As C1.C1Preview.RenderTable
        Generate_Report_Header = New C1.C1Preview.RenderTable

        ' When there is text, it takes the first two columns, and any logos are shifted to the
        ' right of it.
        If Not HeaderText = "" Then
            If Not imgLogo Is Nothing Then
                Generate_Report_Header.Cells(0, 0).Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
                Generate_Report_Header.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                Generate_Report_Header.Cells(0, 0).Style.TextAlignVert = AlignVertEnum.Center
                Generate_Report_Header.Cells(0, 0).Text = HeaderText
                ' The text cell spans two columns and two rows, so the logo placed next to it must
                ' start at column 2.
                Generate_Report_Header.Cells(0, 0).SpanCols = 2
                Generate_Report_Header.Cells(0, 0).SpanRows = 2

                Generate_Report_Header.Cells(0, 2).Style.ImageAlign.StretchHorz = True
                Generate_Report_Header.Cells(0, 2).Style.ImageAlign.StretchVert = True
                Generate_Report_Header.Cells(0, 2).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                Generate_Report_Header.Cells(0, 2).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                ' The logo also spans 2 x 2, so the secondary logo cell starts at column 4 and
                ' sits after it.
                Generate_Report_Header.Cells(0, 2).SpanCols = 2
                Generate_Report_Header.Cells(0, 2).SpanRows = 2
                Generate_Report_Header.Cells(0, 2).RenderObject = imgLogo

                If Not imgSecondaryLogo Is Nothing Then
                    Generate_Report_Header.Cells(0, 4).Style.ImageAlign.StretchHorz = True
                    Generate_Report_Header.Cells(0, 4).Style.ImageAlign.StretchVert = True
                    Generate_Report_Header.Cells(0, 4).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                    Generate_Report_Header.Cells(0, 4).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                    Generate_Report_Header.Cells(0, 4).RenderObject = imgSecondaryLogo
                End If

                ' The total is 2 cm, split into a 1.5 cm first row and a 0.5 cm second row,
                ' matching the two-row spans above.
                Generate_Report_Header.Height = New Unit(2, UnitTypeEnum.Centimeter)
                Generate_Report_Header.Rows(0).Height = New Unit(1.5, UnitTypeEnum.Centimeter)
                Generate_Report_Header.Rows(1).Height = New Unit(0.5, UnitTypeEnum.Centimeter)
            Else
                ' Text with no logo is a single centred cell, and its one row takes the full 2 cm.
                Generate_Report_Header.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                Generate_Report_Header.Cells(0, 0).Text = HeaderText
                Generate_Report_Header.Height = New Unit(2, UnitTypeEnum.Centimeter)
                Generate_Report_Header.Rows(0).Height = New Unit(2, UnitTypeEnum.Centimeter)
            End If
        Else
            ' With no text, the primary logo moves to column 0 and the secondary logo moves to
            ' column 2.
            If Not imgLogo Is Nothing Then
                Generate_Report_Header.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                Generate_Report_Header.Cells(0, 0).Style.ImageAlign.StretchVert = True
                Generate_Report_Header.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                Generate_Report_Header.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                Generate_Report_Header.Cells(0, 0).SpanCols = 2
                Generate_Report_Header.Cells(0, 0).SpanRows = 2
                Generate_Report_Header.Cells(0, 0).RenderObject = imgLogo
                If Not imgSecondaryLogo Is Nothing Then
                    Generate_Report_Header.Cells(0, 2).Style.ImageAlign.StretchHorz = True
                    Generate_Report_Header.Cells(0, 2).Style.ImageAlign.StretchVert = True
                    Generate_Report_Header.Cells(0, 2).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                    Generate_Report_Header.Cells(0, 2).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                    Generate_Report_Header.Cells(0, 2).RenderObject = imgSecondaryLogo
                End If
                Generate_Report_Header.Height = New Unit(2, UnitTypeEnum.Centimeter)
                Generate_Report_Header.Rows(0).Height = New Unit(1.5, UnitTypeEnum.Centimeter)
                Generate_Report_Header.Rows(1).Height = New Unit(0.5, UnitTypeEnum.Centimeter)
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds the footer from either the plain footer setting or the disclaimer setting, replacing
    ''' placeholder tokens with current values. Unlike the parameterless overload, this one can also
    ''' fill the recipe-name token from C. Returns Nothing when the filled-in text is empty, so
    ''' callers must check for Nothing before adding it.
    ''' </summary>
    Private Function Get_Report_Footer(ByVal C As clsCattle) As C1.C1Preview.RenderText
        Get_Report_Footer = Nothing

        Dim FooterStr As String

        ' UseDisclaimer picks both the source text here and the font size further down: 8 pt for
        ' the footer and 6 pt for the disclaimer.
        If Not My.Settings.UseDisclaimer Then
            FooterStr = My.Settings.ReportFooter
        Else
            FooterStr = My.Settings.Disclaimer
        End If

        ' Replace tokens with values

        FooterStr = FooterStr.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
        FooterStr = FooterStr.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        FooterStr = FooterStr.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
        ' Short Date, Long Date and g are standard named formats. They follow the current culture
        ' and use the moment this method runs.
        FooterStr = FooterStr.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
        FooterStr = FooterStr.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
        FooterStr = FooterStr.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        FooterStr = FooterStr.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        FooterStr = FooterStr.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
        FooterStr = FooterStr.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        FooterStr = FooterStr.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        FooterStr = FooterStr.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g"))
        'If there is a recipe in use, use its name in the report
        If FooterStr.Contains(RM.GetString("_(Recipe Name)_")) AndAlso Not IsNothing(C) Then
            ' The recipe token is handled only when C is supplied. A cattle item with no recipe on
            ' its ration gets the token blanked rather than left in the text.
            If Not IsNothing(C.Ration.Recipe) Then
                FooterStr = FooterStr.Replace(RM.GetString("_(Recipe Name)_"), C.Ration.Recipe.Name)
            Else
                FooterStr = FooterStr.Replace(RM.GetString("_(Recipe Name)_"), "")
            End If
        End If
        FooterStr = FooterStr.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

        If Not My.Settings.UseDisclaimer Then
            If Not FooterStr = "" Then
                Get_Report_Footer = New C1.C1Preview.RenderText(FooterStr, New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular))
            End If
        Else
            If Not FooterStr = "" Then
                Get_Report_Footer = New C1.C1Preview.RenderText(FooterStr, New System.Drawing.Font(My.Settings.ProgramFont.Name, 6, FontStyle.Regular))
            End If
        End If

        ' Centring is applied only when a footer was created, because an empty result stays
        ' Nothing.
        If Not Get_Report_Footer Is Nothing Then
            Get_Report_Footer.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
        End If

    End Function

    ''' <summary>
    ''' Uses the same token replacement as the overload that takes C, but it has no recipe-name
    ''' step. A recipe-name token in the setting text is therefore printed as written.
    ''' </summary>
    Private Function Get_Report_Footer() As C1.C1Preview.RenderText
        Get_Report_Footer = Nothing

        Dim FooterStr As String

        If Not My.Settings.UseDisclaimer Then
            FooterStr = My.Settings.ReportFooter
        Else
            FooterStr = My.Settings.Disclaimer
        End If

        ' Replace tokens with values

        FooterStr = FooterStr.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
        FooterStr = FooterStr.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        FooterStr = FooterStr.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
        FooterStr = FooterStr.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
        FooterStr = FooterStr.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
        FooterStr = FooterStr.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        FooterStr = FooterStr.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        FooterStr = FooterStr.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
        FooterStr = FooterStr.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        FooterStr = FooterStr.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        FooterStr = FooterStr.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g"))
        FooterStr = FooterStr.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

        If Not My.Settings.UseDisclaimer Then
            If Not FooterStr = "" Then
                Get_Report_Footer = New C1.C1Preview.RenderText(FooterStr, New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular))
            End If
        Else
            If Not FooterStr = "" Then
                Get_Report_Footer = New C1.C1Preview.RenderText(FooterStr, New System.Drawing.Font(My.Settings.ProgramFont.Name, 6, FontStyle.Regular))
            End If
        End If

        If Not Get_Report_Footer Is Nothing Then
            Get_Report_Footer.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
        End If

    End Function

    ''' <summary>
    ''' This function will look through all open report windows and will check for a FPA report.  If one is open, then TRUE is returned
    ''' </summary>
    ''' <returns></returns>
    Private Function IsFPAReportOpen() As Boolean
        ' The first report window whose caption contains the localized report title decides the
        ' result. If that window is disposing, the method returns False at once without looking at
        ' later windows.
        For Each CR As Form In MainForm.MdiChildren
            If TypeOf CR Is frmReport Then 'Then the form is a report window
                If CR.Text.Contains(RM.GetString("Feed Pricing Analysis Report")) Then
                    If CR.Disposing Then
                        Return False
                    Else
                        Return True 'the current report window is a FPA Report
                    End If
                End If
            End If
        Next
        Return False 'If we are here, then the active report is not a FPA Report Window
    End Function

    ''' <summary>
    ''' Appends one complete report to Doc in print order: title, gap, header table, gap, data
    ''' table, gap, statistics, optional signature, and an optional page break. Several reports can
    ''' be appended to the same Doc, with AddPageBreak separating them. curY is ByRef, and this
    ''' method adds 0.5 to it before the statistics table, so the caller sees the change.
    ''' </summary>
    Private Sub CreateFPAReport(ByRef Doc As C1PrintDocument, ByVal C As clsCattle, ByVal FPA As clsFPA, ByVal FPAHeaderInfo As clsFPAReportHeaderInfo, ByVal SortedFeedIDs As List(Of String), ByRef curX As Single, ByRef curY As Single, Optional ByVal AddPageBreak As Boolean = False, Optional ByVal DisplayNutrientsInReport As Boolean = True)
        With Doc
            Dim tblReportTitle As New RenderTable
            Dim tblHeader As New RenderTable

            ' Report Title
            tblReportTitle = FPAReportTitle(Doc, RM.GetString("Feed Pricing Analysis Report"), curX, curY)

            ' Report Header Information Table
            tblHeader = CreateFPAHeaderTable(Doc, FPAHeaderInfo, curX, curY)

            .Body.Children.Add(tblReportTitle)
            .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Centimeter)))
            .Body.Children.Add(tblHeader)
            .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Centimeter)))

            ' Report Data Table
            Dim tblData As New RenderTable
            Dim curRow As Integer = 0
            Dim NumCols As Integer = 0

            ' The column header rows must exist before the feed rows are added. The width and
            ' height settings further down assume that rows 0 to 3 are header rows.
            SetupColumnHeadersForReport(tblData, DisplayNutrientsInReport)

            Dim MinRowsOnPage As Integer = 4 'If we start a new page, then this will be the starting row on the following page
            curRow = 0
            ' curRow is passed ByRef, so the helper can move it forward as rows are written.
            PopulateFeedRowsForReport(tblData, MinRowsOnPage, curRow, FPA.FPAFeeds, SortedFeedIDs, DisplayNutrientsInReport)

            ' Report Data Table Settings
            tblData.Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            ' Styles are applied after the table is filled, so every cell already created inherits
            ' the table-level font, centring and black grid lines.
            tblData.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            tblData.Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)
            tblData.CellStyle.Padding.All = FPAReportStdPaddingAll
            tblData.CellStyle.Padding.Top = FPAReportStdPaddingTop
            tblData.CellStyle.Padding.Bottom = FPAReportStdPaddingBottom
            tblData.CellStyle.Padding.Right = FPAReportStdPaddingRight
            tblData.CellStyle.Padding.Left = FPAReportStdPaddingRight

            ' The column count depends on the headers set up above, for example on whether
            ' nutrient columns were included.
            NumCols = tblData.Cols.Count

            ' For more than 12 columns, widths are fixed and not fitted to the page, and the table
            ' is always allowed to split across pages horizontally.
            If NumCols > 12 Then 'too many columns to fit more comfortably
                tblData.Width = Unit.Auto
                tblData.ColumnSizingMode = C1.C1Preview.TableSizingModeEnum.Fixed
                tblData.SplitHorzBehavior = C1.C1Preview.SplitBehaviorEnum.Always

            Else 'the number of columns will fit nicely across the page

                ' Margins and page width are read with their units, because the page settings may
                ' be in inches or in another unit.
                Dim pgWid As Double = Doc.PageLayout.PageSettings.Width.Value
                Dim pgWidUnits As C1.C1Preview.UnitTypeEnum = Doc.PageLayout.PageSettings.Width.Units
                Dim pgWidIn As Double = 0
                Dim totColWid As Double = 0
                Dim dataColWid As Double = 0
                Dim feedColWid As Double = 2.5 'in
                Dim ID1ColWid As Double = 1.5  'in
                Dim leftMargin As Double = Doc.PageLayout.PageSettings.LeftMargin.Value
                Dim leftMarginUnits As C1.C1Preview.UnitTypeEnum = Doc.PageLayout.PageSettings.LeftMargin.Units
                Dim leftMarginIn As Double = 0
                Dim rightMargin As Double = Doc.PageLayout.PageSettings.RightMargin.Value
                Dim rightMarginUnits As C1.C1Preview.UnitTypeEnum = Doc.PageLayout.PageSettings.RightMargin.Units
                Dim rightMarginIn As Double = 0

                ' The first two columns get fixed widths of 2.5 in and 1.5 in, which reserves 4
                ' in. The data columns share whatever printable width is left.
                totColWid = feedColWid + ID1ColWid

                tblData.Cols(0).Width = New Unit(feedColWid, UnitTypeEnum.Inch)
                tblData.Cols(0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Near
                tblData.Cols(1).Width = New Unit(ID1ColWid, UnitTypeEnum.Inch)
                tblData.Cols(1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Near

                ' Any unit other than inches is treated as centimetres and divided by 2.54. For
                ' example, a 21 cm page becomes about 8.27 in.
                If pgWidUnits = UnitTypeEnum.Inch Then 'convert page wid to inches
                    pgWidIn = pgWid
                Else
                    pgWidIn = pgWid / 2.54
                End If

                If leftMarginUnits = UnitTypeEnum.Inch Then  'convert left margin to inches
                    leftMarginIn = leftMargin
                Else
                    leftMarginIn = leftMargin / 2.54
                End If

                If rightMarginUnits = UnitTypeEnum.Inch Then 'convert right margin to inches
                    rightMarginIn = rightMargin
                Else
                    rightMarginIn = rightMargin / 2.54
                End If

                ' Example: an 8.5 in page with 1 in margins on each side and 10 columns gives (8.5
                ' - 1 - 1 - 4) / 8 = 0.3125 in per data column.
                dataColWid = (pgWidIn - leftMarginIn - rightMarginIn - totColWid) / (NumCols - 2)

                'Set the col widths for the nutrient amount cols
                For i As Integer = 2 To NumCols - 1
                    ' Data columns are right-aligned so that numbers line up, while the two
                    ' leading columns use near alignment.
                    tblData.Cols(i).Width = New Unit(dataColWid, UnitTypeEnum.Inch)
                    tblData.Cols(i).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Far
                Next

                ' Calculate the total height for all header rows so that the table tries to split at the end of the header to avoid header being displayed alone on one page
                Dim totHdrHgt As Single = 0

                'Manually setting the row heights so that we can move the header row 4 to the top of following pgs without jamming up the rows
                tblData.Rows(0).Height = New Unit(0.5, UnitTypeEnum.Centimeter)
                ' The running total is in centimetres and mirrors each height set here. Row 2 is
                ' the tall 1.15 cm header row.
                totHdrHgt = totHdrHgt + 0.5
                tblData.Rows(1).Height = New Unit(0.5, UnitTypeEnum.Centimeter)
                totHdrHgt = totHdrHgt + 0.5
                tblData.Rows(2).Height = New Unit(1.15, UnitTypeEnum.Centimeter)
                totHdrHgt = totHdrHgt + 1.15
                tblData.Rows(3).Height = New Unit(0.5, UnitTypeEnum.Centimeter)
                totHdrHgt = totHdrHgt + 0.5

                ' Every row from index 4 onward, meaning every feed row, gets a fixed 0.5 cm
                ' height.
                For i As Integer = 4 To tblData.Rows.Count - 1
                    tblData.Rows(i).Height = New Unit(0.5, UnitTypeEnum.Centimeter)
                    totHdrHgt = totHdrHgt + 0.5
                Next
            End If

            ' The data table is added only after it is fully sized, so the body receives it in its
            ' final layout.
            .Body.Children.Add(tblData)

            ' Summary Statistics Table
            Dim tblStats As New RenderTable

            ' The gap added to the body is matched by the 0.5 added to curY, which keeps the
            ' tracked position in step with the spacer.
            .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Centimeter)))
            curY = curY + 0.5

            ' curX and curY are passed on to the statistics builder after the spacer has been
            ' added to curY.
            tblStats = CreateFPAReportStatisticsTable(FPA, FPAHeaderInfo, curX, curY)
            ' SplitIfLarge lets the statistics table move to the next page as one piece unless it
            ' is too large to fit on a page.
            tblStats.SplitVertBehavior = C1.C1Preview.SplitBehaviorEnum.SplitIfLarge
            .Body.Children.Add(tblStats)

            ' The signature block is added only when the Signature_SimpleRecipe setting is on. It
            ' follows the statistics table.
            If My.Settings.Signature_SimpleRecipe Then
                Dim tblSignature As New C1.C1Preview.RenderTable

                tblSignature = Signature_Block(Doc, 1, 23)
                .Body.Children.Add(tblSignature)
            End If

            If AddPageBreak Then
                Dim rePageBreak As New RenderEmpty
                ' An empty object with BreakAfter set to Page forces whatever is appended next
                ' onto a new page.
                rePageBreak.BreakAfter = C1.C1Preview.BreakEnum.Page
                Doc.Body.Children.Add(rePageBreak)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Returns a one-row, two-cell title bar. TitleStr is left-aligned in bold 12 pt, and the fixed
    ''' product name is right-aligned on the same row.
    ''' </summary>
    Private Function FPAReportTitle(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal TitleStr As String, ByRef curX As Single, ByRef curY As Single, Optional ByVal Ypos As Single = -1) As C1.C1Preview.RenderTable
        Dim tblReportTitle As New C1.C1Preview.RenderTable

        ' Report Title 
        tblReportTitle.Cells(0, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
        tblReportTitle.Cells(0, 0).Text = TitleStr
        tblReportTitle.Cells(0, 0).Style.TextAlignHorz = Global.C1.C1Preview.AlignHorzEnum.Near
        tblReportTitle.Cells(0, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
        tblReportTitle.Cells(0, 1).Text = "JALNENEX.Cattle.Professional"
        tblReportTitle.Cells(0, 1).Style.TextAlignHorz = Global.C1.C1Preview.AlignHorzEnum.Far
        ' Sets the title row to a fixed 0.6 cm height, so it does not resize to its content.
        tblReportTitle.Rows(0).Height = New Unit(0.6, UnitTypeEnum.Centimeter)

        Return tblReportTitle
    End Function

    ''' <summary>
    ''' Builds a 2 x 4 grid of bold labels and their values: base recipe and nutrients in row 0,
    ''' cattle group and feed types in row 1. A Ypos of zero or more overrides curY, and the caller
    ''' sees the new value because curY is ByRef.
    ''' </summary>
    Private Function CreateFPAHeaderTable(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal FPAHeaderInfo As clsFPAReportHeaderInfo, ByRef curX As Single, ByRef curY As Single, Optional ByVal Ypos As Single = -1) As C1.C1Preview.RenderTable
        Dim rFPAHeaderTable As New C1.C1Preview.RenderTable
        Dim rFont As New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
        Dim rFontB As New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)

        Dim BaseCompName As String
        Dim CattleGroupName As String
        Dim FeedTypeList As String
        Dim NutrientList As String

        If Ypos >= 0 Then
            curY = Ypos
        End If

        ' These label strings come from localized lookups, so the label text follows the active
        ' language.
        BaseCompName = RM.GetString("Base Recipe")
        CattleGroupName = RM.GetString("Cattle Group")
        FeedTypeList = RM.GetString("Feed Types")
        NutrientList = RM.GetString("Nutrients")

        Dim CompRecipeName As String
        Dim CattleNames As String
        Dim FeedTypes As String = ""
        Dim Nutrients As String = ""

        'Build the string for the base comparison recipe
        CompRecipeName = FPAHeaderInfo.BaseRecipeName

        CattleNames = FPAHeaderInfo.CattleName

        'Build the string for the feed types
        For Each FeedType As String In FPAHeaderInfo.FeedTypes
            ' Each entry is followed by " | ". For example, Hay and Grain give "Hay | Grain | ",
            ' which the trim below turns into "Hay | Grain".
            FeedTypes = FeedTypes & FeedType & " | "
        Next
        ' Removes the last three characters, which are the trailing " | ". This requires FeedTypes
        ' to have at least one entry, because with none the substring length would be -3.
        FeedTypes = FeedTypes.Substring(0, FeedTypes.Length - 3)

        'Build the string for the nutrients
        For Each Nutrient As String In FPAHeaderInfo.Nutrients
            Nutrients = Nutrients & Nutrient & " | "
        Next
        ' Follows the same rule as the feed types: it removes the trailing " | " and needs at
        ' least one nutrient.
        Nutrients = Nutrients.Substring(0, Nutrients.Length - 3)

        'Line up these various info strings for the table
        With rFPAHeaderTable
            ' The table-level style sets the regular font and grid for every cell. Labels are then
            ' switched to bold one cell at a time.
            .Style.Font = rFont
            .Style.GridLines.All = New LineDef(Drawing.Color.Black)
            .Style.TextAlignVert = Global.C1.C1Preview.AlignVertEnum.Center
            .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .CellStyle.Padding.All = FPAReportStdPaddingAll
            .Cells(0, 0).Text = BaseCompName
            .Cells(0, 0).Style.Font = rFontB
            .Cells(0, 1).Text = CompRecipeName
            .Cells(0, 2).Text = NutrientList
            .Cells(0, 2).Style.Font = rFontB
            .Cells(0, 3).Text = Nutrients

            .Cells(1, 0).Text = CattleGroupName
            .Cells(1, 0).Style.Font = rFontB
            .Cells(1, 1).Text = CattleNames
            .Cells(1, 2).Text = FeedTypeList
            .Cells(1, 2).Style.Font = rFontB
            .Cells(1, 3).Text = FeedTypes

            ' Allow rows the freedom to increase or decrease in height based on content.
            .Rows(0).Height = Unit.Auto
            ' Auto row height lets long nutrient or feed-type lists wrap onto more lines rather
            ' than being clipped.
            .Rows(1).Height = Unit.Auto

            'Adjust column widths to fit header information nicely in two lines
            For i As Integer = 0 To 3
                ' Sets fixed widths of 1, 2, 1 and 3.5 in, 7.5 in in total. The widest column
                ' holds the joined lists.
                Select Case i
                    Case 0
                        .Cols(i).Width = New Unit(1, UnitTypeEnum.Inch)
                    Case 1
                        .Cols(i).Width = New Unit(2, UnitTypeEnum.Inch)
                    Case 2
                        .Cols(i).Width = New Unit(1, UnitTypeEnum.Inch)
                    Case 3
                        .Cols(i).Width = New Unit(3.5, UnitTypeEnum.Inch)
                End Select
            Next
        End With

        ' The finished table is returned to CreateFPAReport, which adds it to the body right after
        ' the title and a spacer.
        CreateFPAHeaderTable = rFPAHeaderTable

    End Function

#End Region

End Class
