' Builds a printable mix analysis report for one composite feed in the form's C1 preview document,
' then shows it in the preview pane. The method first turns each nutrient of the composite into
' display text on a dry-matter and an as-fed basis, and masks most values when the composite is
' locked. It then builds a page header, a footer from a settings template, three nutrient tables,
' an additives table and an ingredient table. The selection flags decide which blocks are placed,
' in the order ingredients, working analysis, notes, with page breaks between them. Generate runs
' only after all children are added, and the zoom is applied only when it succeeds.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Text
Imports System.Data.OleDb
Imports JALNENEX.Cattle_Class_Library
Imports System.Data.SqlClient
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Newtonsoft.Json

Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

#Region "Printing Reports"

    ''' <summary>
    ''' Clears and refills Me.Doc, so each call replaces the earlier report rather than adding to
    ''' it. NumDecimalPlaces sets the format of the ingredient amount columns only; nutrient values
    ''' keep fixed formats. Design_AFamt is the as-fed batch size that each feed's as-fed percentage
    ''' is scaled against. SortBy and OrderBy are compared with RM.GetString results such as "Feed
    ''' Name" and "Ascending", so callers must pass those same strings. Exclude_Zero_Inclusion hides
    ''' feeds whose dry-matter amount is not above zero, but their amounts still count in the
    ''' totals.
    ''' </summary>
    Public Sub Show_Mix_Analysis_Report(ByVal Mx As clsComposite, _
    ByVal NumDecimalPlaces As Integer, ByVal Show_Source_IDs As Boolean, ByVal CFCosts As Boolean, ByVal Design_AFamt As Single, _
    ByVal SortBy As String, ByVal OrderBy As String, ByVal selCF As Boolean, ByVal selWA As Boolean, ByVal selNotes As Boolean, _
    Optional Exclude_Zero_Inclusion As Boolean = True)

        ' The ID is used only to look up the feed name shown in the report title through
        ' GetFeedName.
        Dim MID As String = Mx.ID
        ' One Dim with As New gives each of the five tables its own instance.
        ' composite_analysis_table4 is reassigned from CA_Report_Additives_Table further down.
        ' composite_ingredient_table gets its font only just before it is added to the body.
        Dim composite_ingredient_table, composite_analysis_table, composite_analysis_table2, composite_analysis_table3, composite_analysis_table4 As New C1.C1Preview.RenderTable
        Dim composite_notes As New C1.C1Preview.RenderText
        Dim spacer As New C1.C1Preview.RenderEmpty
        Dim begin_horz As Single
        ' Positions are in centimetres, matching the Unit(…, Cm) values used when placing blocks.
        ' The ingredient table normally starts at begin_preprint_vert plus 1.25, which is 4.25 cm.
        Dim begin_preprint_vert As Single = 3
        Dim begin_print_vert As Single = 11.34
        ' end_print_vert is the bottom limit checked before placing the ingredient table. The
        ' notes block works out its own limit of 26.9 or 23 cm.
        Dim end_print_vert As Single = 26.9

        ' The three nutrient tables use a 10-point font in the program font's family. The
        ' ingredient table gets the same size later, and table4 is built with size 10 passed to
        ' CA_Report_Additives_Table.
        composite_analysis_table.Style.Font = New Font(My.Settings.ProgramFont.Name, 10)
        composite_analysis_table2.Style.Font = New Font(My.Settings.ProgramFont.Name, 10)
        composite_analysis_table3.Style.Font = New Font(My.Settings.ProgramFont.Name, 10)

        ' Either optional ingredient column makes that table 20 cm wide instead of 17.5 cm, so the
        ' wider table starts at 0.5 cm rather than 2 cm from the left. The notes also use this
        ' left edge.
        If Show_Source_IDs Or CFCosts Then
            begin_horz = 0.5
        Else
            begin_horz = 2
        End If

        ' Texts prefixed c hold each nutrient on a dry-matter basis, as read from the composite.
        ' They fill the "Dry Matter" column of the nutrient tables.
        Dim cDMtext As String, cCPtext As String, cSPtext As String, cNH3text As String, _
            cADIPtext As String, cNDIPtext As String, cADFtext As String, cNDFtext As String, cpeNDFtext As String, cLigtext As String, cNFCtext As String, _
            cSugartext As String, cStarchtext As String, cSolFtext As String, cEEtext As String, cAshtext As String, cCatext As String, cPtext As String, _
            cMgtext As String, cKtext As String, cSultext As String, cNatext As String, cCltext As String, cFetext As String, cZntext As String, _
            cCutext As String, cMntext As String, cSetext As String, cCotext As String, cItext As String, cVitAtext As String, _
            cVitDtext As String, cVitEtext As String, cNiacintext As String, cBiotintext As String, cCholinetext As String, cChromiumtext As String
        ' Texts prefixed s hold the as-fed figures, each being the dry-matter value scaled by
        ' dm_ratio. SNutText, the N/A string, fills the as-fed cell of the DM row.
        Dim SNutText As String, _
            sCP As String, sSP As String, sNH3 As String, sADIP As String, sNDIP As String, sADF As String, sNDF As String, snpeNDF As String, _
            slig As String, sNFC As String, s_Sugar As String, sStarch As String, sSolF As String, sEE As String, sAsh As String, _
            sCa As String, sP As String, sMg As String, sK As String, sS As String, sNa As String, sCl As String, _
            sFe As String, sZn As String, sCu As String, sMn As String, sSe As String, sCo As String, sI As String, _
            sVitA As String, sVitD As String, sVitE As String, sNiacin As String, sBiotin As String, sCholine As String, sChromium As String

        ' CompLocked drives the masking below. Together with the password check further down, it
        ' also decides whether the ingredient list is shown at all.
        Dim comp_locked As Boolean = CompLocked(Mx)

        'Get af/dm ratio
        Dim dm_ratio As Single
        Dim nFormat As String
        ' dm_ratio turns a DM percentage into a fraction; for example, DM 88 gives 0.88. If
        ' reading DM throws, the ratio falls back to 0, and every numeric as-fed value then prints
        ' as 0.00.
        Try
            dm_ratio = Mx.DM / 100
        Catch ex As Exception
            dm_ratio = 0
        End Try

        ' On an unlocked composite every nutrient is printed, mostly with two decimals. Niacin,
        ' biotin, choline and chromium use five decimals on the dry-matter side but two on the
        ' as-fed side. Example: CP 18 with DM 50 gives cCPtext "18.00" and sCP "9.00". Vitamins A,
        ' D and E pass through DisplayPerWeight before formatting, and their as-fed values are
        ' scaled before that call.
        If comp_locked = False Then
            cDMtext = Format(Mx.DM, "0.00")
            cCPtext = Format(Mx.CP, "0.00")
            cSPtext = Format(Mx.SP, "0.00")
            cNH3text = Format(Mx.NH3_DM, "0.00")
            cADIPtext = Format(Mx.ADIP_DM, "0.00")
            cNDIPtext = Format(Mx.NDIP_DM, "0.00")
            cADFtext = Format(Mx.ADF, "0.00")
            cNDFtext = Format(Mx.NDF, "0.00")
            cpeNDFtext = Format(Mx.peNDF, "0.00")
            cLigtext = Format(Mx.Lignin_DM, "0.00")
            cNFCtext = Format(Mx.NFC, "0.00")
            cSugartext = Format(Mx.Sugar, "0.00")
            cStarchtext = Format(Mx.Starch, "0.00")
            cSolFtext = Format(Mx.SolFiber, "0.00")
            cEEtext = Format(Mx.EE, "0.00")
            cAshtext = Format(Mx.Ash, "0.00")
            cCatext = Format(Mx.Ca, "0.00")
            cPtext = Format(Mx.P, "0.00")
            cMgtext = Format(Mx.Mg, "0.00")
            cKtext = Format(Mx.K, "0.00")
            cSultext = Format(Mx.S, "0.00")
            cNatext = Format(Mx.Na, "0.00")
            cCltext = Format(Mx.Cl, "0.00")
            cFetext = Format(Mx.Fe, "0.00")
            cZntext = Format(Mx.Zn, "0.00")
            cCutext = Format(Mx.Cu, "0.00")
            cMntext = Format(Mx.Mn, "0.00")
            cSetext = Format(Mx.Se, "0.00")
            cCotext = Format(Mx.Co, "0.00")
            cItext = Format(Mx.I, "0.00")
            cVitAtext = Format(mod_ConversionFunctions.DisplayPerWeight(Mx.VitA), "0.00")
            cVitDtext = Format(mod_ConversionFunctions.DisplayPerWeight(Mx.VitD), "0.00")
            cVitEtext = Format(mod_ConversionFunctions.DisplayPerWeight(Mx.VitE), "0.00")
            cNiacintext = Format(Mx.Niacin, "0.00000")
            cBiotintext = Format(Mx.Biotin, "0.00000")
            cCholinetext = Format(Mx.Choline, "0.00000")
            cChromiumtext = Format(Mx.Chromium, "0.00000")
            SNutText = RM.GetString("N/A")
            sCP = Format(Mx.CP * dm_ratio, "0.00")
            sSP = Format(Mx.SP * dm_ratio, "0.00")
            sNH3 = Format(Mx.NH3_DM * dm_ratio, "0.00")
            sADIP = Format(Mx.ADIP_DM * dm_ratio, "0.00")
            sNDIP = Format(Mx.NDIP_DM * dm_ratio, "0.00")
            sADF = Format(Mx.ADF * dm_ratio, "0.00")
            sNDF = Format(Mx.NDF * dm_ratio, "0.00")
            snpeNDF = Format(Mx.peNDF * dm_ratio, "0.00")
            slig = Format(Mx.Lignin_DM * dm_ratio, "0.00")
            sNFC = Format(Mx.NFC * dm_ratio, "0.00")
            s_Sugar = Format(Mx.Sugar * dm_ratio, "0.00")
            sStarch = Format(Mx.Starch * dm_ratio, "0.00")
            sSolF = Format(Mx.SolFiber * dm_ratio, "0.00")
            sEE = Format(Mx.EE * dm_ratio, "0.00")
            sAsh = Format(Mx.Ash * dm_ratio, "0.00")
            sCa = Format(Mx.Ca * dm_ratio, "0.00")
            sP = Format(Mx.P * dm_ratio, "0.00")
            sMg = Format(Mx.Mg * dm_ratio, "0.00")
            sK = Format(Mx.K * dm_ratio, "0.00")
            sS = Format(Mx.S * dm_ratio, "0.00")
            sNa = Format(Mx.Na * dm_ratio, "0.00")
            sCl = Format(Mx.Cl * dm_ratio, "0.00")
            sFe = Format(Mx.Fe * dm_ratio, "0.00")
            sZn = Format(Mx.Zn * dm_ratio, "0.00")
            sCu = Format(Mx.Cu * dm_ratio, "0.00")
            sMn = Format(Mx.Mn * dm_ratio, "0.00")
            sSe = Format(Mx.Se * dm_ratio, "0.00")
            sCo = Format(Mx.Co * dm_ratio, "0.00")
            sI = Format(Mx.I * dm_ratio, "0.00")
            sVitA = Format(mod_ConversionFunctions.DisplayPerWeight(Mx.VitA * dm_ratio), "0.00")
            sVitD = Format(mod_ConversionFunctions.DisplayPerWeight(Mx.VitD * dm_ratio), "0.00")
            sVitE = Format(mod_ConversionFunctions.DisplayPerWeight(Mx.VitE * dm_ratio), "0.00")
            sNiacin = Format(Mx.Niacin * dm_ratio, "0.00")
            sBiotin = Format(Mx.Biotin * dm_ratio, "0.00")
            sCholine = Format(Mx.Choline * dm_ratio, "0.00")
            sChromium = Format(Mx.Chromium * dm_ratio, "0.00")
        Else
            ' A locked composite still shows DM, CP, NDF, EE and Ash on both bases; every other
            ' nutrient gets the PROTECTED string in both columns, so the tables keep their shape.
            ' When adding a nutrient, assign its c and s texts in both branches, because the
            ' tables read every variable whichever branch ran.
            cDMtext = Format(Mx.DM, "0.00")
            cCPtext = Format(Mx.CP, "0.00")
            cSPtext = RM.GetString("PROTECTED")
            cNH3text = RM.GetString("PROTECTED")
            cADIPtext = RM.GetString("PROTECTED")
            cNDIPtext = RM.GetString("PROTECTED")
            cADFtext = RM.GetString("PROTECTED")
            cNDFtext = Format(Mx.NDF, "0.00")
            cpeNDFtext = RM.GetString("PROTECTED")
            cLigtext = RM.GetString("PROTECTED")
            cNFCtext = RM.GetString("PROTECTED")
            cSugartext = RM.GetString("PROTECTED")
            cStarchtext = RM.GetString("PROTECTED")
            cSolFtext = RM.GetString("PROTECTED")
            cEEtext = Format(Mx.EE, "0.00")
            cAshtext = Format(Mx.Ash, "0.00")
            cCatext = RM.GetString("PROTECTED")
            cPtext = RM.GetString("PROTECTED")
            cMgtext = RM.GetString("PROTECTED")
            cKtext = RM.GetString("PROTECTED")
            cSultext = RM.GetString("PROTECTED")
            cNatext = RM.GetString("PROTECTED")
            cCltext = RM.GetString("PROTECTED")
            cFetext = RM.GetString("PROTECTED")
            cZntext = RM.GetString("PROTECTED")
            cCutext = RM.GetString("PROTECTED")
            cMntext = RM.GetString("PROTECTED")
            cSetext = RM.GetString("PROTECTED")
            cCotext = RM.GetString("PROTECTED")
            cItext = RM.GetString("PROTECTED")
            cVitAtext = RM.GetString("PROTECTED")
            cVitDtext = RM.GetString("PROTECTED")
            cVitEtext = RM.GetString("PROTECTED")
            cNiacintext = RM.GetString("PROTECTED")
            cBiotintext = RM.GetString("PROTECTED")
            cCholinetext = RM.GetString("PROTECTED")
            cChromiumtext = RM.GetString("PROTECTED")
            SNutText = RM.GetString("N/A")
            sCP = Format(Mx.CP * dm_ratio, "0.00")
            sSP = RM.GetString("PROTECTED")
            sNH3 = RM.GetString("PROTECTED")
            sADIP = RM.GetString("PROTECTED")
            sNDIP = RM.GetString("PROTECTED")
            sADF = RM.GetString("PROTECTED")
            sNDF = Format(Mx.NDF * dm_ratio, "0.00")
            snpeNDF = RM.GetString("PROTECTED")
            slig = RM.GetString("PROTECTED")
            sNFC = RM.GetString("PROTECTED")
            s_Sugar = RM.GetString("PROTECTED")
            sStarch = RM.GetString("PROTECTED")
            sSolF = RM.GetString("PROTECTED")
            sEE = Format(Mx.EE * dm_ratio, "0.00")
            sAsh = Format(Mx.Ash * dm_ratio, "0.00")
            sCa = RM.GetString("PROTECTED")
            sP = RM.GetString("PROTECTED")
            sMg = RM.GetString("PROTECTED")
            sK = RM.GetString("PROTECTED")
            sS = RM.GetString("PROTECTED")
            sNa = RM.GetString("PROTECTED")
            sCl = RM.GetString("PROTECTED")
            sFe = RM.GetString("PROTECTED")
            sZn = RM.GetString("PROTECTED")
            sCu = RM.GetString("PROTECTED")
            sMn = RM.GetString("PROTECTED")
            sSe = RM.GetString("PROTECTED")
            sCo = RM.GetString("PROTECTED")
            sI = RM.GetString("PROTECTED")
            sVitA = RM.GetString("PROTECTED")
            sVitD = RM.GetString("PROTECTED")
            sVitE = RM.GetString("PROTECTED")
            sNiacin = RM.GetString("PROTECTED")
            sBiotin = RM.GetString("PROTECTED")
            sCholine = RM.GetString("PROTECTED")
            sChromium = RM.GetString("PROTECTED")
        End If


        'Check to see what the decimal place will be for formatting
        Select Case NumDecimalPlaces
            ' Builds the format for ingredient amounts and their totals. A value n from 0 to 8
            ' yields "0" followed by a point and n zeros; for example, 3 gives "0.000", so
            ' 440.12345 prints as 440.123. Only these nine values are matched. Percentages and
            ' prices elsewhere keep a fixed "0.00".
            Case 0
                nFormat = "0"
            Case 1
                nFormat = "0.0"
            Case 2
                nFormat = "0.00"
            Case 3
                nFormat = "0.000"
            Case 4
                nFormat = "0.0000"
            Case 5
                nFormat = "0.00000"
            Case 6
                nFormat = "0.000000"
            Case 7
                nFormat = "0.0000000"
            Case 8
                nFormat = "0.00000000"
        End Select

        ' The logo goes through picLogo_MA because the header reads its image back from that box
        ' below. If the assignment throws, the box is cleared and the header is built without a
        ' logo.
        If ProgramLogo IsNot Nothing Then
            Try
                picLogo_MA.Image = ProgramLogo
            Catch ex As Exception
                picLogo_MA.Image = Nothing
            End Try
        Else
            picLogo_MA.Image = Nothing
        End If

        ' The secondary logo takes the same path through picSecondaryLogo_MA. It is only placed in
        ' the header when the primary logo is also present.
        If SecondaryProgramLogo IsNot Nothing Then
            Try
                picSecondaryLogo_MA.Image = SecondaryProgramLogo
            Catch ex As Exception
                picSecondaryLogo_MA.Image = Nothing
            End Try
        Else
            picSecondaryLogo_MA.Image = Nothing
        End If

        ' Each image is wrapped in its own RenderImage so it can be set as the render object of a
        ' header cell. picFile2 is only placed when the secondary box holds an image.
        Dim picFile As New C1.C1Preview.RenderImage
        picFile.Image = Me.picLogo_MA.Image
        Dim picFile2 As New C1.C1Preview.RenderImage
        picFile2.Image = Me.picSecondaryLogo_MA.Image

        With Me.Doc
            ' Clearing first removes the content of any earlier report built in this document, so
            ' repeated calls do not pile up pages.
            .Clear()

            ' Block stacking lays body children one below another, but every table below still
            ' gets explicit X and Y positions.
            .Stacking = C1.C1Preview.StackingRulesEnum.BlockTopToBottom

            ' Margins of 1 cm at top and bottom and 2 cm at each side apply to every page of this
            ' report.
            .PageLayout.PageSettings.TopMargin = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)
            .PageLayout.PageSettings.BottomMargin = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)
            .PageLayout.PageSettings.LeftMargin = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Cm)
            .PageLayout.PageSettings.RightMargin = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Cm)

            ' RepTitle becomes the page header. nV is set here to 4 or 3.5 depending on the
            ' header's height, but both nH and nV are reassigned before any body block is placed.
            Dim RepTitle As New C1.C1Preview.RenderTable
            Dim nH As Single = 2
            Dim nV As Single = 3.5

            ' With a logo, the header has five rows: the logo row, a 0.5 cm gap, the bold centred
            ' title, the farm name and date, and an empty 0.75 cm row. Their heights add to 1.25 +
            ' 0.5 + 0.75 + 0.75 + 0.75 = 4 cm.
            If Me.picLogo_MA.Image IsNot Nothing Then
                RepTitle.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                RepTitle.Cells(0, 0).Style.ImageAlign.StretchVert = True
                RepTitle.Cells(0, 0).Style.ImageAlign.AlignHorz = C1.C1Preview.ImageAlignHorzEnum.Center
                RepTitle.Cells(0, 0).Style.ImageAlign.AlignVert = C1.C1Preview.ImageAlignVertEnum.Center
                RepTitle.Cells(0, 0).RenderObject = picFile

                ' The header is three columns wide. With two logos, the first spans columns 0 and
                ' 1 and the second sits in column 2; with one logo, it spans all three columns.
                If Me.picSecondaryLogo_MA.Image IsNot Nothing Then
                    RepTitle.Cells(0, 0).SpanCols = 2
                    RepTitle.Cells(0, 2).Style.ImageAlign.StretchHorz = True
                    RepTitle.Cells(0, 2).Style.ImageAlign.StretchVert = True
                    RepTitle.Cells(0, 2).Style.ImageAlign.AlignHorz = C1.C1Preview.ImageAlignHorzEnum.Center
                    RepTitle.Cells(0, 2).Style.ImageAlign.AlignVert = C1.C1Preview.ImageAlignVertEnum.Center
                    RepTitle.Cells(0, 2).RenderObject = picFile2
                Else
                    RepTitle.Cells(0, 0).SpanCols = 3
                End If

                ' The title joins the "Mix Analysis Report" text with the feed name for MID in
                ' parentheses, and spans all three columns.
                RepTitle.Cells(2, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                RepTitle.Cells(2, 0).SpanCols = 3
                RepTitle.Cells(2, 0).Style.Font = New Font(RepTitle.Style.Font.Name, RepTitle.Style.Font.Size, FontStyle.Bold)
                RepTitle.Cells(2, 0).Text = RM.GetString("Mix Analysis Report") & "  (" & GetFeedName(MID) & ")"


                ' When a farm name exists, it goes left in column 0 and the date right in column
                ' 2. Otherwise the date alone is centred across all three columns. "Short Date" is
                ' a named format, so the date follows the current culture.
                If Farm.Name <> "" Then
                    RepTitle.Cells(3, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                    RepTitle.Cells(3, 0).Style.Font = New Font(RepTitle.Style.Font.Name, RepTitle.Style.Font.Size, FontStyle.Bold)
                    RepTitle.Cells(3, 0).Text = Farm.Name
                    RepTitle.Cells(3, 2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
                    RepTitle.Cells(3, 2).Style.Font = New Font(RepTitle.Style.Font.Name, RepTitle.Style.Font.Size, FontStyle.Bold)
                    RepTitle.Cells(3, 2).Text = Format(Now, "Short Date")
                Else
                    RepTitle.Cells(3, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    RepTitle.Cells(3, 0).SpanCols = 3
                    RepTitle.Cells(3, 0).Style.Font = New Font(RepTitle.Style.Font.Name, RepTitle.Style.Font.Size, FontStyle.Bold)
                    RepTitle.Cells(3, 0).Text = Format(Now, "Short Date")
                End If

                RepTitle.Rows(0).Height = New C1.C1Preview.Unit(1.25, C1.C1Preview.UnitTypeEnum.Cm)
                RepTitle.Rows(1).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                RepTitle.Rows(2).Height = New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Cm)
                RepTitle.Rows(3).Height = New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Cm)
                RepTitle.Rows(4).Height = New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Cm)
                nV = 4
            Else

                ' Without a logo, the header shrinks to two rows, title and farm/date, for 0.75 +
                ' 0.5 = 1.25 cm. The farm-name and date rules are the same as in the logo layout.
                RepTitle.Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                RepTitle.Cells(0, 0).SpanCols = 3
                RepTitle.Cells(0, 0).Style.Font = New Font(RepTitle.Style.Font.Name, RepTitle.Style.Font.Size, FontStyle.Bold)
                RepTitle.Cells(0, 0).Text = RM.GetString("Mix Analysis Report") & "  (" & GetFeedName(MID) & ")"


                If Farm.Name <> "" Then
                    RepTitle.Cells(1, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                    RepTitle.Cells(1, 0).Style.Font = New Font(RepTitle.Style.Font.Name, RepTitle.Style.Font.Size, FontStyle.Bold)
                    RepTitle.Cells(1, 0).Text = Farm.Name
                    RepTitle.Cells(1, 2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
                    RepTitle.Cells(1, 2).Style.Font = New Font(RepTitle.Style.Font.Name, RepTitle.Style.Font.Size, FontStyle.Bold)
                    RepTitle.Cells(1, 2).Text = Format(Now, "Short Date")
                Else
                    RepTitle.Cells(1, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    RepTitle.Cells(1, 0).SpanCols = 3
                    RepTitle.Cells(1, 0).Style.Font = New Font(RepTitle.Style.Font.Name, RepTitle.Style.Font.Size, FontStyle.Bold)
                    RepTitle.Cells(1, 0).Text = Format(Now, "Short Date")
                End If

                RepTitle.Rows(0).Height = New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Cm)
                RepTitle.Rows(1).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                nV = 3.5
            End If

            Dim tempstr0 As String
            ' The UseMixesDisclaimer setting chooses between the general report footer and the
            ' mixes disclaimer. Both are templates whose placeholders are replaced just below.
            If Not My.Settings.UseMixesDisclaimer Then
                tempstr0 = My.Settings.ReportFooter
            Else
                tempstr0 = My.Settings.MixesDisclaimer
            End If
            ' Each placeholder text is itself fetched through RM.GetString, so a template only
            ' gets substitutions where it contains exactly the text that call returns. The recipe
            ' placeholder is replaced with an empty string. The version placeholder becomes the
            ' "Version" text followed by major.minor.build of the running application.
            tempstr0 = tempstr0.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
            tempstr0 = tempstr0.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
            tempstr0 = tempstr0.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
            tempstr0 = tempstr0.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
            tempstr0 = tempstr0.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
            tempstr0 = tempstr0.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
            tempstr0 = tempstr0.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
            tempstr0 = tempstr0.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
            tempstr0 = tempstr0.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
            tempstr0 = tempstr0.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
            tempstr0 = tempstr0.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g"))
            tempstr0 = tempstr0.Replace(RM.GetString("_(Recipe Name)_"), "")
            tempstr0 = tempstr0.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

            'If the footer text is empty then leave the footer empty
            Dim RepFoot As C1.C1Preview.RenderText = Nothing
            ' An empty result leaves RepFoot as Nothing, so the page footer is set to Nothing. The
            ' disclaimer is drawn at 6 points and the regular footer at 8.
            If Not My.Settings.UseMixesDisclaimer Then
                If tempstr0 <> "" Then
                    RepFoot = New C1.C1Preview.RenderText(tempstr0, New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular))
                End If
            Else
                If tempstr0 <> "" Then
                    RepFoot = New C1.C1Preview.RenderText(tempstr0, New Font(My.Settings.ProgramFont.Name, 6, FontStyle.Regular))
                End If
            End If

            ' The alignment is guarded because RepFoot is Nothing whenever the template came out
            ' empty.
            If Not RepFoot Is Nothing Then RepFoot.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .PageLayout.PageHeader = RepTitle
            .PageLayout.PageFooter = RepFoot


            Dim tText As String
            Dim totalH As Single = 0
            ' e is the running row index shared by every table. Each table begins with header row
            ' 0, so e is set back to 0 before the next table is filled.
            Dim e As Integer = 0
            Dim i As Integer

            'Setup Analysis Table ##################################################################
            composite_analysis_table.Cells(e, 0).Text = RM.GetString(RM.GetString("Nutrient"))
            ' Each nutrient table has seven columns. Columns 0 to 2 hold the left nutrient name
            ' with its dry-matter and as-fed values, column 3 is a narrow gap, and columns 4 to 6
            ' repeat that trio for a second list.
            composite_analysis_table.Cells(e, 1).Text = RM.GetString(RM.GetString("Dry Matter"))
            composite_analysis_table.Cells(e, 2).Text = RM.GetString(RM.GetString("As-Fed"))
            composite_analysis_table.Cells(e, 4).Text = RM.GetString(RM.GetString("Nutrient"))
            composite_analysis_table.Cells(e, 5).Text = RM.GetString(RM.GetString("Dry Matter"))
            composite_analysis_table.Cells(e, 6).Text = RM.GetString(RM.GetString("As-Fed"))

            'Analysis Data
            e = e + 1
            ' The DM row shows the composite's DM percentage on the dry-matter side and the N/A
            ' text on the as-fed side.
            composite_analysis_table.Cells(e, 0).Text = RM.GetString("DM") & " " & RM.GetString("(%)")
            composite_analysis_table.Cells(e, 1).Text = cDMtext
            composite_analysis_table.Cells(e, 2).Text = SNutText

            e = e + 1
            composite_analysis_table.Cells(e, 0).Text = RM.GetString("CP") & " " & RM.GetString("(%)")
            composite_analysis_table.Cells(e, 1).Text = cCPtext
            composite_analysis_table.Cells(e, 2).Text = sCP

            e = e + 1
            composite_analysis_table.Cells(e, 0).Text = RM.GetString("SP") & " " & RM.GetString("(%CP)")
            composite_analysis_table.Cells(e, 1).Text = cSPtext
            composite_analysis_table.Cells(e, 2).Text = sSP

            e = e + 1
            composite_analysis_table.Cells(e, 0).Text = RM.GetString("NH3") & " " & RM.GetString("(%)")
            composite_analysis_table.Cells(e, 1).Text = cNH3text
            composite_analysis_table.Cells(e, 2).Text = sNH3

            e = e + 1
            composite_analysis_table.Cells(e, 0).Text = RM.GetString("ADIP") & " " & RM.GetString("(%)")
            composite_analysis_table.Cells(e, 1).Text = cADIPtext
            composite_analysis_table.Cells(e, 2).Text = sADIP

            e = e + 1
            composite_analysis_table.Cells(e, 0).Text = RM.GetString("NDIP") & " " & RM.GetString("(%)")
            composite_analysis_table.Cells(e, 1).Text = cNDIPtext
            composite_analysis_table.Cells(e, 2).Text = sNDIP

            e = e + 1
            composite_analysis_table.Cells(e, 0).Text = RM.GetString("ADF") & " " & RM.GetString("(%)")
            composite_analysis_table.Cells(e, 1).Text = cADFtext
            composite_analysis_table.Cells(e, 2).Text = sADF

            e = e + 1
            composite_analysis_table.Cells(e, 0).Text = RM.GetString("aNDFom") & " " & RM.GetString("(%)")
            composite_analysis_table.Cells(e, 1).Text = cNDFtext
            composite_analysis_table.Cells(e, 2).Text = sNDF

            e = e + 1
            ' Setting e back to 1 starts the right-hand trio at the first data row, so the two
            ' lists share rows. Each side here has eight nutrients, giving rows 0 to 8.
            e = 1
            composite_analysis_table.Cells(e, 4).Text = RM.GetString("pef") & " " & RM.GetString("(%NDF)")
            composite_analysis_table.Cells(e, 5).Text = cpeNDFtext
            composite_analysis_table.Cells(e, 6).Text = snpeNDF

            e = e + 1
            composite_analysis_table.Cells(e, 4).Text = RM.GetString("Lignin") & " " & RM.GetString("(%)")
            composite_analysis_table.Cells(e, 5).Text = cLigtext
            composite_analysis_table.Cells(e, 6).Text = slig

            e = e + 1
            composite_analysis_table.Cells(e, 4).Text = RM.GetString("NFC") & " " & RM.GetString("(%)")
            composite_analysis_table.Cells(e, 5).Text = cNFCtext
            composite_analysis_table.Cells(e, 6).Text = sNFC

            e = e + 1
            composite_analysis_table.Cells(e, 4).Text = RM.GetString("Sugar") & " " & RM.GetString("(%)")
            composite_analysis_table.Cells(e, 5).Text = cSugartext
            composite_analysis_table.Cells(e, 6).Text = s_Sugar

            e = e + 1
            composite_analysis_table.Cells(e, 4).Text = RM.GetString("Starch") & " " & RM.GetString("(%)")
            composite_analysis_table.Cells(e, 5).Text = cStarchtext
            composite_analysis_table.Cells(e, 6).Text = sStarch

            e = e + 1
            composite_analysis_table.Cells(e, 4).Text = RM.GetString("Sol. Fiber") & " " & RM.GetString("(%)")
            composite_analysis_table.Cells(e, 5).Text = cSolFtext
            composite_analysis_table.Cells(e, 6).Text = sSolF

            e = e + 1
            composite_analysis_table.Cells(e, 4).Text = RM.GetString("EE") & " " & RM.GetString("(%)")
            composite_analysis_table.Cells(e, 5).Text = cEEtext
            composite_analysis_table.Cells(e, 6).Text = sEE

            e = e + 1
            composite_analysis_table.Cells(e, 4).Text = RM.GetString("Ash") & " " & RM.GetString("(%)")
            composite_analysis_table.Cells(e, 5).Text = cAshtext
            composite_analysis_table.Cells(e, 6).Text = sAsh

            e = e + 1

            ' The column widths add up to the table width: 4 + 2.3 + 2.3 + 0.2 + 4 + 2.3 + 2.3 =
            ' 17.4 cm. The mineral and vitamin tables repeat these widths so all three line up
            ' when stacked.
            composite_analysis_table.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            composite_analysis_table.Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)
            composite_analysis_table.Width = New C1.C1Preview.Unit(17.4, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table.Cols(0).Width = New C1.C1Preview.Unit(4, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table.Cols(1).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table.Cols(2).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table.Cols(3).Width = New C1.C1Preview.Unit(0.2, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table.Cols(4).Width = New C1.C1Preview.Unit(4, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table.Cols(5).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table.Cols(6).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)


            'Setup Mineral Table  ###################################################################################################################
            e = 0
            ' The mineral table keeps the same layout. Seven minerals in percent sit on the left
            ' in rows 1 to 7 and seven in ppm on the right, giving rows 0 to 7.
            composite_analysis_table2.Cells(e, 0).Text = RM.GetString(RM.GetString("Nutrient"))
            composite_analysis_table2.Cells(e, 1).Text = RM.GetString(RM.GetString("Dry Matter"))
            composite_analysis_table2.Cells(e, 2).Text = RM.GetString(RM.GetString("As-Fed"))
            composite_analysis_table2.Cells(e, 4).Text = RM.GetString(RM.GetString("Nutrient"))
            composite_analysis_table2.Cells(e, 5).Text = RM.GetString(RM.GetString("Dry Matter"))
            composite_analysis_table2.Cells(e, 6).Text = RM.GetString(RM.GetString("As-Fed"))

            e = e + 1
            composite_analysis_table2.Cells(e, 0).Text = RM.GetString("Ca") & " " & RM.GetString("(%)")
            composite_analysis_table2.Cells(e, 1).Text = cCatext
            composite_analysis_table2.Cells(e, 2).Text = sCa

            e = e + 1
            composite_analysis_table2.Cells(e, 0).Text = RM.GetString("P") & " " & RM.GetString("(%)")
            composite_analysis_table2.Cells(e, 1).Text = cPtext
            composite_analysis_table2.Cells(e, 2).Text = sP

            e = e + 1
            composite_analysis_table2.Cells(e, 0).Text = RM.GetString("Mg") & " " & RM.GetString("(%)")
            composite_analysis_table2.Cells(e, 1).Text = cMgtext
            composite_analysis_table2.Cells(e, 2).Text = sMg

            e = e + 1
            composite_analysis_table2.Cells(e, 0).Text = RM.GetString("K") & " " & RM.GetString("(%)")
            composite_analysis_table2.Cells(e, 1).Text = cKtext
            composite_analysis_table2.Cells(e, 2).Text = sK

            e = e + 1
            composite_analysis_table2.Cells(e, 0).Text = RM.GetString("S") & " " & RM.GetString("(%)")
            composite_analysis_table2.Cells(e, 1).Text = cSultext
            composite_analysis_table2.Cells(e, 2).Text = sS

            e = e + 1
            composite_analysis_table2.Cells(e, 0).Text = RM.GetString("Na") & " " & RM.GetString("(%)")
            composite_analysis_table2.Cells(e, 1).Text = cNatext
            composite_analysis_table2.Cells(e, 2).Text = sNa

            e = e + 1
            composite_analysis_table2.Cells(e, 0).Text = RM.GetString("Cl") & " " & RM.GetString("(%)")
            composite_analysis_table2.Cells(e, 1).Text = cCltext
            composite_analysis_table2.Cells(e, 2).Text = sCl

            e = e + 1
            e = 1
            composite_analysis_table2.Cells(e, 4).Text = RM.GetString("Fe") & "  " & RM.GetString("(ppm)")
            composite_analysis_table2.Cells(e, 5).Text = cFetext
            composite_analysis_table2.Cells(e, 6).Text = sFe

            e = e + 1
            composite_analysis_table2.Cells(e, 4).Text = RM.GetString("Zn") & "  " & RM.GetString("(ppm)")
            composite_analysis_table2.Cells(e, 5).Text = cZntext
            composite_analysis_table2.Cells(e, 6).Text = sZn

            e = e + 1
            composite_analysis_table2.Cells(e, 4).Text = RM.GetString("Cu") & "  " & RM.GetString("(ppm)")
            composite_analysis_table2.Cells(e, 5).Text = cCutext
            composite_analysis_table2.Cells(e, 6).Text = sCu

            e = e + 1
            composite_analysis_table2.Cells(e, 4).Text = RM.GetString("Mn") & "  " & RM.GetString("(ppm)")
            composite_analysis_table2.Cells(e, 5).Text = cMntext
            composite_analysis_table2.Cells(e, 6).Text = sMn

            e = e + 1
            composite_analysis_table2.Cells(e, 4).Text = RM.GetString("Se") & "  " & RM.GetString("(ppm)")
            composite_analysis_table2.Cells(e, 5).Text = cSetext
            composite_analysis_table2.Cells(e, 6).Text = sSe

            e = e + 1
            composite_analysis_table2.Cells(e, 4).Text = RM.GetString("Co") & "  " & RM.GetString("(ppm)")
            composite_analysis_table2.Cells(e, 5).Text = cCotext
            composite_analysis_table2.Cells(e, 6).Text = sCo

            e = e + 1
            composite_analysis_table2.Cells(e, 4).Text = RM.GetString("I") & "  " & RM.GetString("(ppm)")
            composite_analysis_table2.Cells(e, 5).Text = cItext
            composite_analysis_table2.Cells(e, 6).Text = sI

            e = e + 1

            composite_analysis_table2.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            composite_analysis_table2.Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)
            composite_analysis_table2.Width = New C1.C1Preview.Unit(17.4, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table2.Cols(0).Width = New C1.C1Preview.Unit(4, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table2.Cols(1).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table2.Cols(2).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table2.Cols(3).Width = New C1.C1Preview.Unit(0.2, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table2.Cols(4).Width = New C1.C1Preview.Unit(4, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table2.Cols(5).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table2.Cols(6).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)


            'Setup Vitamin Table   ###################################################################################################################
            e = 0
            ' In the vitamin table, A, D and E sit on the left in rows 1 to 3, and niacin, biotin,
            ' choline and chromium sit on the right in rows 1 to 4, giving rows 0 to 4.
            composite_analysis_table3.Cells(e, 0).Text = RM.GetString("Nutrient")
            composite_analysis_table3.Cells(e, 1).Text = RM.GetString("Dry Matter")
            composite_analysis_table3.Cells(e, 2).Text = RM.GetString("As-Fed")
            composite_analysis_table3.Cells(e, 4).Text = RM.GetString("Nutrient")
            composite_analysis_table3.Cells(e, 5).Text = RM.GetString("Dry Matter")
            composite_analysis_table3.Cells(e, 6).Text = RM.GetString("As-Fed")

            e = e + 1
            ' Metric switches the unit label between per-kilogram and per-pound. The numbers come
            ' from DisplayPerWeight above, so the label and that conversion have to agree.
            If My.Settings.Metric Then
                composite_analysis_table3.Cells(e, 0).Text = RM.GetString("Vit-A") & "  (" & RM.GetString("KIU/kg") & ")"
            Else
                composite_analysis_table3.Cells(e, 0).Text = RM.GetString("Vit-A") & "  (" & RM.GetString("KIU/lb") & ")"
            End If
            composite_analysis_table3.Cells(e, 1).Text = cVitAtext
            composite_analysis_table3.Cells(e, 2).Text = sVitA

            e = e + 1
            If My.Settings.Metric Then
                composite_analysis_table3.Cells(e, 0).Text = RM.GetString("Vit-D") & "  (" & RM.GetString("KIU/kg") & ")"
            Else
                composite_analysis_table3.Cells(e, 0).Text = RM.GetString("Vit-D") & "  (" & RM.GetString("KIU/lb") & ")"
            End If
            composite_analysis_table3.Cells(e, 1).Text = cVitDtext
            composite_analysis_table3.Cells(e, 2).Text = sVitD

            e = e + 1
            If My.Settings.Metric Then
                composite_analysis_table3.Cells(e, 0).Text = RM.GetString("Vit-E") & "  (" & RM.GetString("IU/kg") & ")"
            Else
                composite_analysis_table3.Cells(e, 0).Text = RM.GetString("Vit-E") & "  (" & RM.GetString("IU/lb") & ")"
            End If
            composite_analysis_table3.Cells(e, 1).Text = cVitEtext
            composite_analysis_table3.Cells(e, 2).Text = sVitE

            e = e + 1
            e = 1
            composite_analysis_table3.Cells(e, 4).Text = RM.GetString("Niacin") & " " & RM.GetString("(%DM)")
            composite_analysis_table3.Cells(e, 5).Text = cNiacintext
            composite_analysis_table3.Cells(e, 6).Text = sNiacin

            e = e + 1
            composite_analysis_table3.Cells(e, 4).Text = RM.GetString("Biotin") & " " & RM.GetString("(ppm)")
            composite_analysis_table3.Cells(e, 5).Text = cBiotintext
            composite_analysis_table3.Cells(e, 6).Text = sBiotin

            e = e + 1
            composite_analysis_table3.Cells(e, 4).Text = RM.GetString("Choline") & " " & RM.GetString("(ppm)")
            composite_analysis_table3.Cells(e, 5).Text = cCholinetext
            composite_analysis_table3.Cells(e, 6).Text = sCholine


            e = e + 1
            composite_analysis_table3.Cells(e, 4).Text = RM.GetString("Chromium") & " " & RM.GetString("(ppm)")
            composite_analysis_table3.Cells(e, 5).Text = cChromiumtext
            composite_analysis_table3.Cells(e, 6).Text = sChromium

            e = e + 1

            composite_analysis_table3.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            composite_analysis_table3.Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)
            composite_analysis_table3.Width = New C1.C1Preview.Unit(17.4, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table3.Cols(0).Width = New C1.C1Preview.Unit(4, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table3.Cols(1).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table3.Cols(2).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table3.Cols(3).Width = New C1.C1Preview.Unit(0.2, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table3.Cols(4).Width = New C1.C1Preview.Unit(4, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table3.Cols(5).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            composite_analysis_table3.Cols(6).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)

            'Setup Additives Table   ###################################################################################################################
            Dim add_names, add_dm, add_af As List(Of String)
            ' add_names, add_dm and add_af start as Nothing here. Whatever CA_Report_Get_Additives
            ' leaves in them is passed straight to CA_Report_Additives_Table, which builds the
            ' fourth table in the program font at size 10.
            CA_Report_Get_Additives(Mx, add_names, add_dm, add_af)
            composite_analysis_table4 = CA_Report_Additives_Table(Me.Doc, Mx, add_names, add_dm, add_af, My.Settings.ProgramFont.Name, 10)
            ' A mix with no constituent feeds gets no additives table, so an empty one stands in.
            If IsNothing(composite_analysis_table4) Then composite_analysis_table4 = New C1.C1Preview.RenderTable


            totalH = 0
            ' Every row of each table gets a fixed 0.5 cm height, and the table height is set to
            ' the sum, so the placement code can add Height.Value to the running vertical
            ' position. The main table's nine rows give 4.5 cm, the minerals' eight rows give 4
            ' cm, and the vitamins' five rows give 2.5 cm.
            For i = 0 To composite_analysis_table.Rows.Count - 1
                composite_analysis_table.Rows(i).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                totalH = totalH + 0.5
            Next
            composite_analysis_table.Height = New C1.C1Preview.Unit(totalH, C1.C1Preview.UnitTypeEnum.Cm)

            totalH = 0
            For i = 0 To composite_analysis_table2.Rows.Count - 1
                composite_analysis_table2.Rows(i).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                totalH = totalH + 0.5
            Next
            composite_analysis_table2.Height = New C1.C1Preview.Unit(totalH, C1.C1Preview.UnitTypeEnum.Cm)

            totalH = 0
            For i = 0 To composite_analysis_table3.Rows.Count - 1
                composite_analysis_table3.Rows(i).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                totalH = totalH + 0.5
            Next
            composite_analysis_table3.Height = New C1.C1Preview.Unit(totalH, C1.C1Preview.UnitTypeEnum.Cm)

            totalH = 0
            For i = 0 To composite_analysis_table4.Rows.Count - 1
                composite_analysis_table4.Rows(i).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                totalH = totalH + 0.5
            Next
            composite_analysis_table4.Height = New C1.C1Preview.Unit(totalH, C1.C1Preview.UnitTypeEnum.Cm)

            ' tFood and tComp hold the current constituent cast to its concrete type. In each pass
            ' only the one matching is_comp is read.
            Dim tFood As clsFeed = Nothing
            Dim tComp As clsComposite = Nothing
            Dim tPrice, tAmount, tDMA, TotalCost, TotalDMA, TotalAFA, TotalDMP, TotalAFP As Single
            ' The price total is the composite's own working price through DisplayPerTon, not a
            ' sum of the per-feed prices in the table.
            TotalCost = mod_ConversionFunctions.DisplayPerTon(Mx.WorkingPrice)
            TotalDMA = 0
            TotalAFA = 0
            TotalDMP = 0
            TotalAFP = 0

            'Lists to help with sorting
            Dim sFTemp, sFSource As New List(Of String)
            ' Seven parallel lists hold one entry per constituent at the same index, one list per
            ' ingredient-table column. They must stay the same length and be swapped together so
            ' each row's values stay aligned after sorting.
            Dim sPTemp, sDMATemp, sAFATemp, sDMPTemp, sAFPTemp As New List(Of Single)
            Dim ucf_units As String

            ' ucf_units puts the weight unit in front of the amount column headers. Metric also
            ' switches the price header from per Ton to per MT.
            If My.Settings.Metric Then
                ucf_units = RM.GetString("kg") & " "
            Else
                ucf_units = RM.GetString("lbs") & " "
            End If

            ' tcol advances only past columns that are shown, so the optional Source-ID and Price
            ' columns push the amount and percentage columns right. With both shown there are
            ' seven columns: Feed, Source-ID, Price, DM amount, AF amount, DM %, AF %.
            e = 0
            Dim tcol As Integer = 0

            composite_ingredient_table.Cells(e, tcol).Text = RM.GetString("Feed")
            tcol = tcol + 1
            If Show_Source_IDs = True Then
                composite_ingredient_table.Cells(e, tcol).Text = RM.GetString("Source-ID")
                tcol = tcol + 1
            End If
            If CFCosts = True Then
                If My.Settings.Metric Then
                    composite_ingredient_table.Cells(e, tcol).Text = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & "/MT)"
                Else
                    composite_ingredient_table.Cells(e, tcol).Text = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & "/Ton)"
                End If
                tcol = tcol + 1
            End If
            composite_ingredient_table.Cells(e, tcol).Text = ucf_units & "(" & RM.GetString("DM") & ")"
            tcol = tcol + 1
            composite_ingredient_table.Cells(e, tcol).Text = ucf_units & "(" & RM.GetString("AF") & ")"
            tcol = tcol + 1
            composite_ingredient_table.Cells(e, tcol).Text = RM.GetString("DM") & " " & RM.GetString("(%)")
            tcol = tcol + 1
            composite_ingredient_table.Cells(e, tcol).Text = RM.GetString("AF") & " " & RM.GetString("(%)")
            ' UserAccess stays True for an unlocked composite. A locked composite stays open when
            ' its password is blank or Feed_Password_Present accepts it; otherwise the ingredient
            ' rows give way to the COMPOSITE LOCKED message. The nutrient masking above ignores
            ' the password and applies to any locked composite.
            Dim UserAccess As Boolean = True

            If comp_locked = True Then
                If Trim(Mx.Password) = "" Then
                    UserAccess = True
                Else
                    If Feed_Password_Present(Mx.Password) Then
                        UserAccess = True
                    Else
                        UserAccess = False
                    End If
                End If
            End If


            If Mx.Feeds.Count > 0 Then
                If UserAccess = True Then
                    Dim c As Integer
                    For c = 0 To Mx.Feeds.Count - 1
                        Dim is_comp As Boolean

                        ' A constituent is either a plain feed or another composite. Both branches
                        ' read the same members, WorkingPrice, DM, Name and SourceID, from
                        ' whichever type it is.
                        If TypeOf Mx.Feeds(c) Is clsFeed Then
                            tFood = Mx.Feeds(c)
                            is_comp = False
                        Else
                            tComp = Mx.Feeds(c)
                            is_comp = True
                        End If


                        ' The as-fed amount is the constituent's as-fed percentage of the batch
                        ' size, and the dry-matter amount then applies the constituent's own DM.
                        ' Example: AFper 25 with Design_AFamt 2000 gives 500, and a DM of 88 gives
                        ' 500 × 0.88 = 440.
                        tAmount = (Mx.AFper(c) / 100) * Design_AFamt
                        TotalAFA = TotalAFA + tAmount


                        If is_comp = False Then
                            tPrice = mod_ConversionFunctions.DisplayPerTon(tFood.WorkingPrice)
                            tDMA = tAmount * (tFood.DM / 100)
                        Else
                            tPrice = mod_ConversionFunctions.DisplayPerTon(tComp.WorkingPrice)
                            tDMA = tAmount * (tComp.DM / 100)
                        End If
                        TotalDMA = TotalDMA + tDMA
                        ' The percentage totals add the composite's DMper and AFper for every
                        ' constituent, including those later hidden by Exclude_Zero_Inclusion. For
                        ' example, constituents at 60 and 40 give a printed total of 100.00.
                        TotalDMP = TotalDMP + Mx.DMper(c)
                        TotalAFP = TotalAFP + Mx.AFper(c)

                        If is_comp = False Then
                            sFTemp.Add(tFood.Name)
                            sFSource.Add(tFood.SourceID)
                        Else
                            sFTemp.Add(tComp.Name)
                            sFSource.Add(tComp.SourceID)
                        End If

                        ' The price, amounts and percentages are added in the same order as the
                        ' name and source, so index c means the same constituent in every list.
                        sPTemp.Add(tPrice)
                        sDMATemp.Add(tDMA)
                        sAFATemp.Add(tAmount)
                        sDMPTemp.Add(Mx.DMper(c))
                        sAFPTemp.Add(Mx.AFper(c))

                    Next c

                    'Sort all lists together by the selected column
                    Dim i1 As Integer
                    Dim i2 As Integer
                    Dim tempobj As Object
                    ' Unless SortBy is the None text, an exchange sort reorders the lists. For
                    ' each position i1, every later i2 is compared and swapped in when it belongs
                    ' first, so i1 ends with the smallest or largest remaining key. Example,
                    ' ascending by name with B, A, C: at i1 = 0, A is swapped in, giving A, B, C,
                    ' and no more swaps follow. A SortBy text that matches no case leaves the
                    ' order unchanged.
                    If Not SortBy = RM.GetString("None") Then
                        For i1 = 0 To sFTemp.Count - 1
                            For i2 = i1 + 1 To sFTemp.Count - 1
                                Select Case SortBy
                                    Case RM.GetString("Feed Name")
                                        If OrderBy = RM.GetString("Ascending") Then
                                            ' Names compare with the string < operator, so the
                                            ' order follows the project's Option Compare setting.
                                            If sFTemp.Item(i2) < sFTemp.Item(i1) Then
                                                tempobj = sFTemp.Item(i1)
                                                sFTemp.Item(i1) = sFTemp.Item(i2)
                                                sFTemp.Item(i2) = tempobj

                                                tempobj = sFSource.Item(i1)
                                                sFSource.Item(i1) = sFSource.Item(i2)
                                                sFSource.Item(i2) = tempobj

                                                tempobj = sPTemp.Item(i1)
                                                sPTemp.Item(i1) = sPTemp.Item(i2)
                                                sPTemp.Item(i2) = tempobj

                                                tempobj = sDMATemp.Item(i1)
                                                sDMATemp.Item(i1) = sDMATemp.Item(i2)
                                                sDMATemp.Item(i2) = tempobj

                                                tempobj = sAFATemp.Item(i1)
                                                sAFATemp.Item(i1) = sAFATemp.Item(i2)
                                                sAFATemp.Item(i2) = tempobj

                                                tempobj = sDMPTemp.Item(i1)
                                                sDMPTemp.Item(i1) = sDMPTemp.Item(i2)
                                                sDMPTemp.Item(i2) = tempobj

                                                tempobj = sAFPTemp.Item(i1)
                                                sAFPTemp.Item(i1) = sAFPTemp.Item(i2)
                                                sAFPTemp.Item(i2) = tempobj
                                            End If
                                        Else
                                            ' Any OrderBy other than the Ascending text sorts in
                                            ' descending order. In either direction, equal keys
                                            ' are never swapped.
                                            If sFTemp.Item(i2) > sFTemp.Item(i1) Then
                                                tempobj = sFTemp.Item(i1)
                                                sFTemp.Item(i1) = sFTemp.Item(i2)
                                                sFTemp.Item(i2) = tempobj

                                                tempobj = sFSource.Item(i1)
                                                sFSource.Item(i1) = sFSource.Item(i2)
                                                sFSource.Item(i2) = tempobj

                                                tempobj = sPTemp.Item(i1)
                                                sPTemp.Item(i1) = sPTemp.Item(i2)
                                                sPTemp.Item(i2) = tempobj

                                                tempobj = sDMATemp.Item(i1)
                                                sDMATemp.Item(i1) = sDMATemp.Item(i2)
                                                sDMATemp.Item(i2) = tempobj

                                                tempobj = sAFATemp.Item(i1)
                                                sAFATemp.Item(i1) = sAFATemp.Item(i2)
                                                sAFATemp.Item(i2) = tempobj

                                                tempobj = sDMPTemp.Item(i1)
                                                sDMPTemp.Item(i1) = sDMPTemp.Item(i2)
                                                sDMPTemp.Item(i2) = tempobj

                                                tempobj = sAFPTemp.Item(i1)
                                                sAFPTemp.Item(i1) = sAFPTemp.Item(i2)
                                                sAFPTemp.Item(i2) = tempobj
                                            End If
                                        End If
                                    ' The dry-matter sort compares the computed amounts in
                                    ' sDMATemp, not the percentages, and each swap still moves all
                                    ' seven lists.
                                    Case RM.GetString("Dry Matter Amount")
                                        If OrderBy = RM.GetString("Ascending") Then
                                            If sDMATemp.Item(i2) < sDMATemp.Item(i1) Then
                                                tempobj = sFTemp.Item(i1)
                                                sFTemp.Item(i1) = sFTemp.Item(i2)
                                                sFTemp.Item(i2) = tempobj

                                                tempobj = sFSource.Item(i1)
                                                sFSource.Item(i1) = sFSource.Item(i2)
                                                sFSource.Item(i2) = tempobj

                                                tempobj = sPTemp.Item(i1)
                                                sPTemp.Item(i1) = sPTemp.Item(i2)
                                                sPTemp.Item(i2) = tempobj

                                                tempobj = sDMATemp.Item(i1)
                                                sDMATemp.Item(i1) = sDMATemp.Item(i2)
                                                sDMATemp.Item(i2) = tempobj

                                                tempobj = sAFATemp.Item(i1)
                                                sAFATemp.Item(i1) = sAFATemp.Item(i2)
                                                sAFATemp.Item(i2) = tempobj

                                                tempobj = sDMPTemp.Item(i1)
                                                sDMPTemp.Item(i1) = sDMPTemp.Item(i2)
                                                sDMPTemp.Item(i2) = tempobj

                                                tempobj = sAFPTemp.Item(i1)
                                                sAFPTemp.Item(i1) = sAFPTemp.Item(i2)
                                                sAFPTemp.Item(i2) = tempobj
                                            End If
                                        Else
                                            If sDMATemp.Item(i2) > sDMATemp.Item(i1) Then
                                                tempobj = sFTemp.Item(i1)
                                                sFTemp.Item(i1) = sFTemp.Item(i2)
                                                sFTemp.Item(i2) = tempobj

                                                tempobj = sFSource.Item(i1)
                                                sFSource.Item(i1) = sFSource.Item(i2)
                                                sFSource.Item(i2) = tempobj

                                                tempobj = sPTemp.Item(i1)
                                                sPTemp.Item(i1) = sPTemp.Item(i2)
                                                sPTemp.Item(i2) = tempobj

                                                tempobj = sDMATemp.Item(i1)
                                                sDMATemp.Item(i1) = sDMATemp.Item(i2)
                                                sDMATemp.Item(i2) = tempobj

                                                tempobj = sAFATemp.Item(i1)
                                                sAFATemp.Item(i1) = sAFATemp.Item(i2)
                                                sAFATemp.Item(i2) = tempobj

                                                tempobj = sDMPTemp.Item(i1)
                                                sDMPTemp.Item(i1) = sDMPTemp.Item(i2)
                                                sDMPTemp.Item(i2) = tempobj

                                                tempobj = sAFPTemp.Item(i1)
                                                sAFPTemp.Item(i1) = sAFPTemp.Item(i2)
                                                sAFPTemp.Item(i2) = tempobj
                                            End If
                                        End If
                                    ' The as-fed sort uses sAFATemp. Every as-fed amount is AFper
                                    ' scaled by the same batch size, so this matches ordering by
                                    ' as-fed percentage.
                                    Case RM.GetString("As-Fed Amount")
                                        If OrderBy = RM.GetString("Ascending") Then
                                            If sAFATemp.Item(i2) < sAFATemp.Item(i1) Then
                                                tempobj = sFTemp.Item(i1)
                                                sFTemp.Item(i1) = sFTemp.Item(i2)
                                                sFTemp.Item(i2) = tempobj

                                                tempobj = sFSource.Item(i1)
                                                sFSource.Item(i1) = sFSource.Item(i2)
                                                sFSource.Item(i2) = tempobj

                                                tempobj = sPTemp.Item(i1)
                                                sPTemp.Item(i1) = sPTemp.Item(i2)
                                                sPTemp.Item(i2) = tempobj

                                                tempobj = sDMATemp.Item(i1)
                                                sDMATemp.Item(i1) = sDMATemp.Item(i2)
                                                sDMATemp.Item(i2) = tempobj

                                                tempobj = sAFATemp.Item(i1)
                                                sAFATemp.Item(i1) = sAFATemp.Item(i2)
                                                sAFATemp.Item(i2) = tempobj

                                                tempobj = sDMPTemp.Item(i1)
                                                sDMPTemp.Item(i1) = sDMPTemp.Item(i2)
                                                sDMPTemp.Item(i2) = tempobj

                                                tempobj = sAFPTemp.Item(i1)
                                                sAFPTemp.Item(i1) = sAFPTemp.Item(i2)
                                                sAFPTemp.Item(i2) = tempobj
                                            End If
                                        Else
                                            If sAFATemp.Item(i2) > sAFATemp.Item(i1) Then
                                                tempobj = sFTemp.Item(i1)
                                                sFTemp.Item(i1) = sFTemp.Item(i2)
                                                sFTemp.Item(i2) = tempobj

                                                tempobj = sFSource.Item(i1)
                                                sFSource.Item(i1) = sFSource.Item(i2)
                                                sFSource.Item(i2) = tempobj

                                                tempobj = sPTemp.Item(i1)
                                                sPTemp.Item(i1) = sPTemp.Item(i2)
                                                sPTemp.Item(i2) = tempobj

                                                tempobj = sDMATemp.Item(i1)
                                                sDMATemp.Item(i1) = sDMATemp.Item(i2)
                                                sDMATemp.Item(i2) = tempobj

                                                tempobj = sAFATemp.Item(i1)
                                                sAFATemp.Item(i1) = sAFATemp.Item(i2)
                                                sAFATemp.Item(i2) = tempobj

                                                tempobj = sDMPTemp.Item(i1)
                                                sDMPTemp.Item(i1) = sDMPTemp.Item(i2)
                                                sDMPTemp.Item(i2) = tempobj

                                                tempobj = sAFPTemp.Item(i1)
                                                sAFPTemp.Item(i1) = sAFPTemp.Item(i2)
                                                sAFPTemp.Item(i2) = tempobj
                                            End If
                                        End If
                                End Select
                            Next i2
                        Next i1
                    End If

                    ' Rows are written after sorting, one per listed constituent, starting at row
                    ' 1 under the header.
                    For i1 = 0 To sFTemp.Count - 1
                        ' A row prints when exclusion is off, or when its dry-matter amount is
                        ' above zero. Under the default, a feed with AFper 0 or DM 0 has tDMA 0
                        ' and is left out.
                        If (Not Exclude_Zero_Inclusion = True Or ((Exclude_Zero_Inclusion = True) And (sDMATemp.Item(i1) > 0))) Then
                            tcol = 0
                            e = e + 1
                            composite_ingredient_table.Cells(e, tcol).Text = sFTemp.Item(i1)
                            tcol = tcol + 1
                            If Show_Source_IDs = True Then
                                composite_ingredient_table.Cells(e, tcol).Text = sFSource.Item(i1)
                                tcol = tcol + 1
                            End If
                            If CFCosts = True Then
                                composite_ingredient_table.Cells(e, tcol).Text = Format(sPTemp.Item(i1), "0.00")
                                tcol = tcol + 1
                            End If
                            ' Amounts use nFormat from NumDecimalPlaces, while percentages and
                            ' prices keep two decimals.
                            composite_ingredient_table.Cells(e, tcol).Text = Format(sDMATemp.Item(i1), nFormat)
                            tcol = tcol + 1
                            composite_ingredient_table.Cells(e, tcol).Text = Format(sAFATemp.Item(i1), nFormat)
                            tcol = tcol + 1
                            composite_ingredient_table.Cells(e, tcol).Text = Format(sDMPTemp.Item(i1), "0.00")
                            tcol = tcol + 1
                            composite_ingredient_table.Cells(e, tcol).Text = Format(sAFPTemp.Item(i1), "0.00")
                        End If
                    Next i1

                    tcol = 0
                    ' Skipping two rows leaves one empty row between the last feed and the Total
                    ' row. The Total row follows the same column layout, with a blank Source-ID
                    ' cell.
                    e = e + 2
                    composite_ingredient_table.Cells(e, tcol).Text = RM.GetString("Total")
                    tcol = tcol + 1
                    If Show_Source_IDs = True Then
                        composite_ingredient_table.Cells(e, tcol).Text = " "
                        tcol = tcol + 1
                    End If
                    If CFCosts = True Then
                        composite_ingredient_table.Cells(e, tcol).Text = Format(TotalCost, "0.00")
                        tcol = tcol + 1
                    End If
                    ' The amount totals come from the first loop, before exclusion was applied, so
                    ' they can be larger than the sum of the rows shown.
                    composite_ingredient_table.Cells(e, tcol).Text = Format(TotalDMA, nFormat)
                    tcol = tcol + 1
                    composite_ingredient_table.Cells(e, tcol).Text = Format(TotalAFA, nFormat)
                    tcol = tcol + 1
                    composite_ingredient_table.Cells(e, tcol).Text = Format(TotalDMP, "0.00")
                    tcol = tcol + 1
                    composite_ingredient_table.Cells(e, tcol).Text = Format(TotalAFP, "0.00")

                Else
                    ' For a locked composite the user cannot open, the table holds only the header
                    ' and a message in row 2. That message spans num_cols columns: 4, plus one for
                    ' each optional column. Row 1 stays empty.
                    Dim num_cols As Integer = 4
                    If Show_Source_IDs = True Then
                        num_cols = num_cols + 1
                    End If
                    If CFCosts = True Then
                        num_cols = num_cols + 1
                    End If
                    composite_ingredient_table.Cells(2, 0).Text = RM.GetString("COMPOSITE LOCKED")
                    composite_ingredient_table.Cells(2, 0).SpanCols = num_cols

                End If
            Else
                ' With no constituent feeds, the ingredient table holds only its header and a
                ' message in row 2, and rendering continues to the analysis tables.
                Dim num_cols As Integer = 4
                If Show_Source_IDs = True Then
                    num_cols = num_cols + 1
                End If
                If CFCosts = True Then
                    num_cols = num_cols + 1
                End If
                composite_ingredient_table.Cells(2, 0).Text = RM.GetString("NO CONSTITUENT FEEDS")
                composite_ingredient_table.Cells(2, 0).SpanCols = num_cols
            End If

            composite_ingredient_table.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            composite_ingredient_table.Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)

            ' With both optional columns, the widths are 6.5 + 6 × 2.25 = 20 cm over seven
            ' columns. With one, they are 7.5 + 5 × 2.5 = 20 cm over six; with neither, 7.5 + 4 ×
            ' 2.5 = 17.5 cm over five. A new column needs the matching branch updated so the
            ' widths still sum to the table width.
            If (Show_Source_IDs = True) And (CFCosts = True) Then
                composite_ingredient_table.Width = New C1.C1Preview.Unit(20, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Cols(0).Width = New C1.C1Preview.Unit(6.5, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Cols(1).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Cols(2).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Cols(3).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Cols(4).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Cols(5).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Cols(6).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Cm)
            ElseIf (Show_Source_IDs = True) Or (CFCosts = True) Then
                composite_ingredient_table.Width = New C1.C1Preview.Unit(20, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Cols(0).Width = New C1.C1Preview.Unit(7.5, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Cols(1).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Cols(2).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Cols(3).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Cols(4).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Cols(5).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
            Else
                composite_ingredient_table.Width = New C1.C1Preview.Unit(17.5, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Cols(0).Width = New C1.C1Preview.Unit(7.5, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Cols(1).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Cols(2).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Cols(3).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Cols(4).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
            End If

            ' The same 0.5 cm row rule applies here. With three feeds shown, the rows are the
            ' header, three feeds, a blank and Total: six rows, 3 cm.
            totalH = 0
            For i = 0 To composite_ingredient_table.Rows.Count - 1
                composite_ingredient_table.Rows(i).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                totalH = totalH + 0.5
            Next
            composite_ingredient_table.Height = New C1.C1Preview.Unit(totalH, C1.C1Preview.UnitTypeEnum.Cm)

            ' Body placement starts at begin_horz and 3 + 1.25 = 4.25 cm.
            nH = begin_horz
            nV = begin_preprint_vert + 1.25

            ' : : : : : : : : : : : : : : : : : : 
            'RENDER COMPOSITE CONSTITUENT FEEDS OBJECT
            ' : : : : : : : : : : : : : : : : : :
            If selCF = True Then
                'Check if there is room on the page to start the CFs and add a page break if not

                If (nV + composite_ingredient_table.Height.Value) > end_print_vert Then
                    ' The fit test fires when 4.25 plus the table height exceeds 26.9, meaning a
                    ' table taller than 22.65 cm, or more than 45 rows. nH was just set to
                    ' begin_horz, so this first branch applies and only moves the table up to 3
                    ' cm, with no page break.
                    If (nH = begin_horz) Then
                        'Dont page break because we are at the beginning
                        nH = begin_horz
                        nV = begin_preprint_vert
                    Else
                        'Page Break
                        spacer.BreakBefore = C1.C1Preview.BreakEnum.Page
                        .Body.Children.Add(spacer)
                        nH = begin_horz
                        nV = begin_preprint_vert
                    End If
                End If

                composite_ingredient_table.X = New C1.C1Preview.Unit(nH, C1.C1Preview.UnitTypeEnum.Cm)
                composite_ingredient_table.Y = New C1.C1Preview.Unit(nV, C1.C1Preview.UnitTypeEnum.Cm)
                ' The font is set here because this table was created without one. It uses the
                ' same 10-point size as the nutrient tables.
                composite_ingredient_table.Style.Font = New Font(My.Settings.ProgramFont.Name, 10)
                .Body.Children.Add(composite_ingredient_table)

                ' When signatures are enabled, the block from Signature_Block with arguments 1 and
                ' 23.5 is added after the ingredient table. The analysis page passes 23 instead.
                If (My.Settings.Signature_Composite_Analysis_Report = True) Then
                    Dim SignatureTable As New C1.C1Preview.RenderTable
                    SignatureTable = Signature_Block(Me.Doc, 1, 23.5)
                    .Body.Children.Add(SignatureTable)
                End If

                ' nV moves past the table plus 1 cm of spacing. The working analysis resets nV, so
                ' this value only reaches the notes when the analysis is not selected.
                nV = nV + (composite_ingredient_table.Height.Value + 1)
            End If

            ' : : : : : : : : : : : : : : : : : : 
            'RENDER WORKING ANALYSIS OBJECT
            ' : : : : : : : : : : : : : : : : : :
            If selWA = True Then
                ' The analysis starts a new page whenever the ingredient table was placed. Its
                ' position then restarts at a fixed X of 2.05 cm and Y of 4.25 cm.
                If selCF = True Then
                    spacer.BreakBefore = C1.C1Preview.BreakEnum.Page
                    .Body.Children.Add(spacer)
                End If

                nH = 2.05
                nV = 4.25

                composite_analysis_table.X = New C1.C1Preview.Unit(nH, C1.C1Preview.UnitTypeEnum.Cm)
                composite_analysis_table.Y = New C1.C1Preview.Unit(nV, C1.C1Preview.UnitTypeEnum.Cm)
                .Body.Children.Add(composite_analysis_table)

                ' Each table is placed 1 cm below the one before. Minerals go at 4.25 + 4.5 + 1 =
                ' 9.75 cm, vitamins at 9.75 + 4 + 1 = 14.75 cm, and the additives table at 14.75 +
                ' 2.5 + 1 = 18.25 cm.
                nV = nV + (composite_analysis_table.Height.Value + 1)

                composite_analysis_table2.X = New C1.C1Preview.Unit(nH, C1.C1Preview.UnitTypeEnum.Cm)
                composite_analysis_table2.Y = New C1.C1Preview.Unit(nV, C1.C1Preview.UnitTypeEnum.Cm)
                .Body.Children.Add(composite_analysis_table2)

                nV = nV + (composite_analysis_table2.Height.Value + 1)

                composite_analysis_table3.X = New C1.C1Preview.Unit(nH, C1.C1Preview.UnitTypeEnum.Cm)
                composite_analysis_table3.Y = New C1.C1Preview.Unit(nV, C1.C1Preview.UnitTypeEnum.Cm)
                .Body.Children.Add(composite_analysis_table3)

                nV = nV + (composite_analysis_table3.Height.Value + 1)

                ' The additives table follows the same spacing, but its height depends on how many
                ' rows CA_Report_Additives_Table produced.
                composite_analysis_table4.X = New C1.C1Preview.Unit(nH, C1.C1Preview.UnitTypeEnum.Cm)
                composite_analysis_table4.Y = New C1.C1Preview.Unit(nV, C1.C1Preview.UnitTypeEnum.Cm)
                .Body.Children.Add(composite_analysis_table4)

                ' The analysis page gets its own signature block, positioned with 23 rather than
                ' the 23.5 used after the ingredient table.
                If (My.Settings.Signature_Composite_Analysis_Report = True) Then
                    Dim SignatureTable As New C1.C1Preview.RenderTable
                    SignatureTable = Signature_Block(Me.Doc, 1, 23)
                    .Body.Children.Add(SignatureTable)
                End If

                ' nV now marks 1 cm below the additives table. A four-row additives table, for
                ' example, gives 18.25 + 2 + 1 = 21.25 cm, and the notes block uses this to decide
                ' on a page break.
                nV = nV + (composite_analysis_table4.Height.Value + 1)
            End If

            ' : : : : : : : : : : : : : : : : : : 
            'RENDER NOTES
            ' : : : : : : : : : : : : : : : : : :
            If selNotes Then
                ' The notes come from the composite's Notes text, drawn at 8 points in the program
                ' font.
                tText = Mx.Notes
                composite_notes = New C1.C1Preview.RenderText(tText, New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular))

                ' Notes that are empty or only spaces add nothing to the body, even when selNotes
                ' is set.
                If Trim(tText) <> "" Then

                    nH = begin_horz

                    'Get end_print_vert value
                    Dim current_end_print_vert As Single
                    ' With signatures enabled, the bottom limit is 23 cm, the same figure passed
                    ' to Signature_Block on the analysis page. Otherwise it is 26.9 cm, the same
                    ' as end_print_vert.
                    If My.Settings.Signature_Composite_Analysis_Report Then
                        current_end_print_vert = 23
                    Else
                        current_end_print_vert = 26.9
                    End If

                    'Decide whether page break is necessary or not
                    If (nV + 4) > current_end_print_vert Then
                        ' The notes need a 4 cm band ending at the limit. When the current
                        ' position leaves no room for it, as in 21.25 + 4 > 23, a new page starts
                        ' and the notes go at 5 cm.
                        Dim Spacer2 As New C1.C1Preview.RenderEmpty
                        Spacer2.BreakBefore = C1.C1Preview.BreakEnum.Page
                        .Body.Children.Add(Spacer2)
                        nV = 5
                    Else
                        ' Otherwise the notes are pushed down into the bottom band, 4 cm above the
                        ' limit: 19 cm with signatures or 22.9 cm without, however much space lies
                        ' above them.
                        nV = current_end_print_vert - 4
                    End If

                    ' X uses begin_horz, so the notes share the left edge chosen for the
                    ' ingredient table.
                    composite_notes.X = New C1.C1Preview.Unit(nH, C1.C1Preview.UnitTypeEnum.Cm)
                    composite_notes.Y = New C1.C1Preview.Unit(nV, C1.C1Preview.UnitTypeEnum.Cm)
                    .Body.Children.Add(composite_notes)
                End If
            End If

            ' Any exception from Generate is shown to the user and the preview is left as it is.
            Try
                .Generate()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                Exit Sub
            End Try

            ' The zoom is only reached after a successful Generate. DefaultZoom is a percentage,
            ' so 100 becomes a factor of 1.0.
            PrintPreview_MA.PreviewPane.ZoomFactor = My.Settings.DefaultZoom / 100

        End With

    End Sub


#End Region 'End Printing Reports ######################################################################################################################################################

End Class
