' Builds and shows a print-preview report that compares between one and ten ration shots for one
' cattle group. Create_Ration_Shots_Report_ORG opens a new report window and fills the header and
' footer templates from settings. It sets the page layout and then stacks several parts into the
' document body in order: a title, a summary of the first shot, the rations grid from
' Ration_Shot_Rations, a results table and an optional notes table. Ration_Shot_Rations collects
' the combined list of feeds across all shots and lays out one amount column per shot. Each feed
' row stores its feed ID in the name cell's Tag, and the amount loop later reads it back from
' there.
Option Strict Off
Option Explicit On

Imports C1.C1Preview
Imports C1.C1Report
Imports System.Math
Imports JALNENEX.Cattle_Class_Library
Imports MathNet.Numerics.Distributions

Partial Module mod_ReportsCode

    ''' <summary>
    ''' Exits without showing anything when the list is Nothing, empty or holds more than ten shots.
    ''' Ration_Shot_Rations only has column widths for one to ten shots.
    ''' </summary>
    Public Sub Create_Ration_Shots_Report_ORG(ByVal CattleName As String, ByVal DMBasis As Boolean, ByVal RationShots As System.Collections.Generic.List(Of clsCattle))
        'creates a report showing the results of ration shots for one cattle group

        If IsNothing(RationShots) = True OrElse RationShots.Count = 0 OrElse RationShots.Count > 10 Then
            Exit Sub
        End If
        Dim RShotsCount As Integer = RationShots.Count

        Dim X, Y As Single
        ' Each call creates its own report window as a child of MainForm, so repeated calls open
        ' separate windows.
        Dim Report As New frmReport
        Report.MdiParent = MainForm
        If Not ProgramLogo Is Nothing Then
            ' If assigning the shared logo fails, the report simply has no logo. Whether an image
            ' is present later decides which page header layout is used.
            Try
                Report.picLogo.Image = ProgramLogo
            Catch ex As Exception
                Report.picLogo.Image = Nothing
            End Try
        Else
            Report.picLogo.Image = Nothing
        End If
        Dim Doc As C1.C1Preview.C1PrintDocument = Report.Doc
        Report.Doc.Clear()
        ' Placeholder tokens are looked up through RM, so the exact token text comes from the
        ' resource strings. The Recipe Name token is blanked, and the version reads like "Version
        ' 3.2.15" built from Major.Minor.Build.
        Dim Head As String = My.Settings.ReportHeader.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
        Head = Head.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        Head = Head.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
        Head = Head.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date")) 'short date
        Head = Head.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date")) 'long date
        Head = Head.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        Head = Head.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        Head = Head.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
        Head = Head.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        Head = Head.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        Head = Head.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g"))
        Head = Head.Replace(RM.GetString("_(Recipe Name)_"), "")
        Head = Head.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

        Dim Foot As String
        ' The footer text is the normal report footer, or the disclaimer when UseDisclaimer is
        ' set. It gets the same token substitutions as the header.
        If My.Settings.UseDisclaimer = False Then
            Foot = My.Settings.ReportFooter
        Else
            Foot = My.Settings.Disclaimer
        End If
        Foot = Foot.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
        Foot = Foot.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        Foot = Foot.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
        Foot = Foot.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date")) 'short date
        Foot = Foot.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date")) 'long date
        Foot = Foot.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        Foot = Foot.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        Foot = Foot.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
        Foot = Foot.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        Foot = Foot.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        Foot = Foot.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g"))
        Foot = Foot.Replace(RM.GetString("_(Recipe Name)_"), "")
        Foot = Foot.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

        Dim T As New C1.C1Preview.RenderTable
        Dim RFooter As C1.C1Preview.RenderText = Nothing
        Dim usethisimage As New C1.C1Preview.RenderImage
        usethisimage.Image = Report.picLogo.Image

        ' Disclaimer text prints at 6 pt and the ordinary footer at 8 pt. An empty footer leaves
        ' RFooter as Nothing, so no page footer is assigned.
        If My.Settings.UseDisclaimer = False Then
            If Foot <> "" Then
                RFooter = New C1.C1Preview.RenderText(Foot, New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular Or FontStyle.Regular))
            End If
        Else
            If Foot <> "" Then
                RFooter = New C1.C1Preview.RenderText(Foot, New Font(My.Settings.ProgramFont.Name, 6, FontStyle.Regular Or FontStyle.Regular))
            End If
        End If

        If Not RFooter Is Nothing Then
            RFooter.Style.TextAlignHorz = AlignHorzEnum.Center
        End If

        ' There are three header layouts. Text with logo uses a 2 cm table with the logo in cell
        ' (0,0) and the text in (0,1), with Y = 2.75. Text alone uses a 1 cm table with Y = 2.
        ' Logo alone uses the 2 cm table with Y = 2.75. With neither, T is left untouched and Y =
        ' 2; Y is the vertical start passed to ReportTitle and Summary.
        If Head <> "" Then
            If Not Report.picLogo.Image Is Nothing Then
                T.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                T.Cells(0, 0).Style.ImageAlign.StretchVert = True
                T.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                T.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                T.Cells(0, 0).RenderObject = usethisimage
                T.Cells(0, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Regular Or FontStyle.Bold)
                T.Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                T.Cells(0, 1).Style.TextAlignVert = AlignVertEnum.Center
                T.Cells(0, 1).Text = Head
                ' The 2 cm total splits into a 1.5 cm row for the logo and text plus a 0.5 cm row
                ' below it.
                T.Height = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Cm)
                T.Rows(0).Height = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Cm)
                T.Rows(1).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                Y = 2.75
            Else
                T.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                T.Cells(0, 0).Text = Head
                T.Height = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)
                T.Rows(0).Height = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)
                Y = 2
            End If
        ElseIf Not Report.picLogo.Image Is Nothing Then
            T.Cells(0, 0).Style.ImageAlign.StretchHorz = True
            T.Cells(0, 0).Style.ImageAlign.StretchVert = True
            T.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
            T.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
            T.Cells(0, 0).RenderObject = usethisimage
            T.Height = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Cm)
            T.Rows(0).Height = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Cm)
            T.Rows(1).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
            Y = 2.75
        Else
            Y = 2
        End If

        ' pl is a module-level layout object, not a local. It is built completely and passed to
        ' Apply_Watermark before being attached to Doc.
        pl = New C1.C1Preview.PageLayout
        pl.PageSettings = New C1PageSettings
        ' When there is neither header text nor a logo, no cell of T was touched, so the empty
        ' table is not used as the page header.
        If T.Rows.Count > 0 Then
            pl.PageHeader = T
        End If
        If Not RFooter Is Nothing Then
            pl.PageFooter = RFooter
        End If
        pl.PageSettings.TopMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)
        pl.PageSettings.Landscape = False

        ' With the disclaimer, the bottom margin doubles to 1.27 cm.
        If My.Settings.UseDisclaimer = False Then
            pl.PageSettings.BottomMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)
        Else
            pl.PageSettings.BottomMargin = New C1.C1Preview.Unit(1.27, C1.C1Preview.UnitTypeEnum.Cm)
        End If
        pl.PageSettings.LeftMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)
        pl.PageSettings.RightMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)

        '*****************************************

        Apply_Watermark(pl)
        Doc.PageLayout = pl
        X = 0.635

        With Doc
            ' With BlockLeftToRight stacking, body objects are placed one after another across the
            ' page before wrapping. Narrower tables, such as the 48.5% rations grid, can therefore
            ' sit beside the next object.
            .Stacking = C1.C1Preview.StackingRulesEnum.BlockLeftToRight

            ' The new tables created here are replaced right away by the tables returned from
            ' ReportTitle and Summary.
            Dim T1 As New C1.C1Preview.RenderTable
            Dim T2 As New C1.C1Preview.RenderTable
            T1 = ReportTitle(Doc, RM.GetString("Ration Shots") & " (" & CattleName & ")", X, Y, -1)

            '************ Show Ration Shots Summary Table *********************

            T2 = Summary(Doc, RationShots(0), X, Y, -1)

            ' Adding order sets the page order: title, a 0.5 cm spacer, then the summary, which is
            ' built from the first shot only.
            .Body.Children.Add(CType(T1, C1.C1Preview.RenderObject)) 'add to body
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm))) 'empty row
            .Body.Children.Add(CType(T2, C1.C1Preview.RenderObject))

            Dim T3 As New C1.C1Preview.RenderTable

            X = 0.75 'start at top of next column

            '************ Show Ration Shots Feeds and Results Table *********************
            T3 = Nothing
            Dim RationsTable As New C1.C1Preview.RenderTable
            Dim ResultsTable As New C1.C1Preview.RenderTable
            Dim RationNotesTable As New C1.C1Preview.RenderTable
            Dim RationResultPageBreak As Integer = X
            ' The rations grid and the results table are both built from the same shot list, so
            ' their shot columns follow the same list order.
            RationsTable = Ration_Shot_Rations(Doc, DMBasis, RationShots)

            ResultsTable = Ration_Shot_Results(Doc, RationShots)
            ' Turning off row stretching keeps the fixed row heights set in Ration_Shot_Rations,
            ' so the table height stays equal to their sum.
            RationsTable.StretchRows = C1.C1Preview.StretchTableEnum.None

            .Body.Children.Add(CType(RationsTable, C1.C1Preview.RenderObject))
            .Body.Children.Add(CType(ResultsTable, C1.C1Preview.RenderObject))

            'determine if there were notes
            Dim ShotNotes As Boolean = False
            ' The scan stops at the first shot with non-blank notes. Trim turns Nothing into an
            ' empty string, so shots without notes are skipped rather than failing.
            For I As Integer = 0 To RationShots.Count - 1
                If Trim(RationShots(I).Notes) <> "" Then
                    ShotNotes = True
                    Exit For
                End If
            Next
            ' The notes table is built and added only when at least one shot has notes.
            If ShotNotes = True Then
                RationNotesTable = Ration_Shot_Notes(Doc, RationShots)
                .Body.Children.Add(CType(RationNotesTable, C1.C1Preview.RenderObject))
            End If

            ' The zoom setting is a percentage, so a setting of 75 gives a zoom factor of 0.75.
            Report.PrintPreview.PreviewPane.ZoomFactor = CDbl(My.Settings.DefaultZoom) / 100
            ' Generate lays out the document only after every body object has been added. Anything
            ' added afterwards would not appear until the next generation.
            .Generate()

            Report.Text = Report.Text & RM.GetString("Ration Shots") & " (" & CattleName & ")"
            ' The window is sized to 85% by 88% of MainForm's client area, so 1600 by 900 gives
            ' 1360 by 792.
            Report.Size = New System.Drawing.Size(CInt(0.85 * MainForm.ClientSize.Width), CInt(0.88 * MainForm.ClientSize.Height))
            Report.Show()

        End With
    End Sub

    ''' <summary>
    ''' Returns a grid with feed names in column 0 and one amount column per shot. Rows 0 and 1 are
    ''' headers, row 2 onward holds one row per distinct feed, and the last row holds totals.
    ''' Amounts are dry matter when DMBasis is True and as-fed otherwise.
    ''' </summary>
    Public Function Ration_Shot_Rations(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal DMBasis As Boolean, ByVal RationShots As System.Collections.Generic.List(Of clsCattle)) As C1.C1Preview.RenderTable
        Dim T As New C1.C1Preview.RenderTable(Doc)
        Dim shotcount As Integer = RationShots.Count
        'we have to put together a tables that will hold every type of feed
        'drymatter and Actual weight for each shot
        'note different shots may or may not contain all feeds or additives
        'get list of feed ids for all shots
        Dim FdIDList As New List(Of String)
        Dim FdNameList As New List(Of String)
        Dim FdTypeList As New List(Of String)
        ' Builds the union of feeds in first-seen order across the shots. A feed ID found in
        ' several shots gets one row, with its name and type taken from its first appearance.
        ' Shots with no recipe or no feeds add nothing, and the three lists stay parallel by
        ' index.
        For Each shot As clsCattle In RationShots
            With shot
                If IsNothing(.Ration.Recipe) = False AndAlso .Ration.Recipe.Feeds.Count > 0 Then
                    'is anything in the ration
                    For I As Integer = 0 To .Ration.Recipe.Feeds.Count - 1
                        Dim FT As String
                        Dim IsComposite As Boolean = False
                        Dim FD As clsFeed
                        Dim CF As clsComposite
                        ' Any recipe item that is not a clsFeed is treated as a clsComposite, and
                        ' its type is recorded as "Composite".
                        If TypeOf .Ration.Recipe.Feeds(I) Is clsFeed Then
                            FD = CType(.Ration.Recipe.Feeds(I), clsFeed)
                            FT = FD.FeedType
                            IsComposite = False
                        Else
                            CF = CType(.Ration.Recipe.Feeds(I), clsComposite)
                            FT = "Composite"
                            IsComposite = True
                        End If

                        'what kind of feed is thefeed?
                        Dim FDID As String
                        Dim FDName As String
                        If IsComposite = False Then
                            FDID = FD.ID
                            FDName = FD.Name
                        Else
                            FDID = CF.ID
                            FDName = CF.Name
                        End If
                        If FdIDList.Contains(FDID) = False Then
                            FdIDList.Add(FDID)
                            FdNameList.Add(FDName)
                            FdTypeList.Add(FT)
                        End If
                    Next
                End If
            End With
        Next
        With T
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
        End With
        'Build column for names and units
        With T
            ' Cell (0,0) spans both header rows. Row 0 then carries each shot's name in columns 1
            ' to shotcount.
            .Cells(0, 0).Text = RM.GetString("Ingredient")     '"Item
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(0, 0).SpanRows = 2

            'make column for each shot
            For I As Integer = 1 To shotcount
                .Cells(0, I).Text = RationShots(I - 1).Name
                .Cells(0, I).Style.TextAlignHorz = AlignHorzEnum.Center
            Next
            Dim shotunit As String
            ' Both branches choose the same weight unit from the Metric setting, and only the DM
            ' or AF prefix differs. A metric DM report shows "DM (kg/day)" in one cell spanning
            ' all shot columns.
            If DMBasis = True Then
                If My.Settings.Metric Then
                    shotunit = RM.GetString("kg/day")
                Else
                    shotunit = RM.GetString("lbs/day")
                End If
                .Cells(1, 1).Text = RM.GetString("DM") & " (" & shotunit & ")"
            Else
                If My.Settings.Metric Then
                    shotunit = RM.GetString("kg/day")
                Else
                    shotunit = RM.GetString("lbs/day")
                End If
                .Cells(1, 1).Text = RM.GetString("AF") & " (" & shotunit & ")"
            End If
            .Cells(1, 1).SpanCols = shotcount
            .Cells(1, 1).Style.TextAlignHorz = AlignHorzEnum.Center
            'border the cells
            For I As Integer = 0 To 1
                For J As Integer = 0 To shotcount
                    .Cells(I, J).CellStyle.Padding.All = New Unit(0, UnitTypeEnum.Cm)
                Next
            Next
            'add all current feeds

            If FdIDList.Count > 0 Then
                'there are feeds index starts at 2 (row 0 & 1 are for shot number and Unit)
                For I As Integer = 0 To FdIDList.Count - 1
                    ' The feed ID in Tag is what the amount loop reads back to look up each shot's
                    ' value. Row position therefore ties each amount to its feed.
                    .Cells(I + 2, 0).Text = FdNameList.Item(I) 'name of feed
                    .Cells(I + 2, 0).Tag = FdIDList.Item(I) 'id
                Next
            End If

            ' The totals row comes right after the last feed row. With four feeds, the feeds fill
            ' rows 2 to 5 and the totals go in row 6; with no feeds, the totals sit in row 2.
            .Cells(FdIDList.Count + 2, 0).Text = RM.GetString("Totals")
            .Cells(FdIDList.Count + 2, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            'we have to go across each column and down to get the various amounts


            For Shot As Integer = 0 To RationShots.Count - 1
                'go across the shots first
                Dim ThisShot As clsCattle = RationShots(Shot)
                ' The total restarts for each shot. A shot with no recipe leaves its feed cells
                ' empty and shows 0.000 as its total.
                Dim grandtot As Single = 0
                If Not IsNothing(RationShots.Item(Shot).Ration.Recipe) AndAlso RationShots.Item(Shot).Ration.Recipe.Feeds.Count > 0 Then
                    For I As Integer = 0 To FdIDList.Count - 1
                        'go down the feedcol
                        'get id of feed from column 0
                        Dim FdID As String = CType(.Cells(I + 2, 0).Tag, String)
                        Dim ThisFeedAmount As Single
                        ' The shot's amount for the feed comes from its recipe together with the
                        ' shot's total dry matter fed. A feed missing from this shot gets the
                        ' marker -1 and is printed as N/A.
                        If ThisShot.Ration.Recipe.ContainsFeed(FdID) = True Then
                            'feed is in shot then value is Dmamt
                            If DMBasis = True Then
                                ThisFeedAmount = ThisShot.Ration.Recipe.Get_DMamt(FdID, ThisShot.TotalDMFed)
                            Else
                                ThisFeedAmount = ThisShot.Ration.Recipe.Get_AFamt(FdID, ThisShot.TotalDMFed)
                            End If

                        Else
                            'feed is not in recipe?
                            ThisFeedAmount = -1
                        End If
                        If ThisFeedAmount >= 0 Then
                            Dim FT As String = FdTypeList(I)
                            Dim DecimalFormat As String

                            ' Types are checked in a set order by substring. "Forage" wins first,
                            ' additives share the mineral/vitamin format, composites get their own
                            ' format, and anything else is treated as a concentrate.
                            If FT.Contains("Forage") = True Then
                                FT = "Forage"
                            ElseIf FT.Contains("Min/Vit") = True Then
                                FT = "MinVit"
                            ElseIf FT.Contains("Additive") = True Then
                                FT = "MinVit"
                            ElseIf FT.Contains("Composite") = True Then
                                FT = "Composite"
                            Else
                                FT = "Conc"
                            End If

                            Select Case FT
                                Case "Forage"
                                    DecimalFormat = My.Settings.ForagesDecimalStr
                                Case "Conc"
                                    DecimalFormat = My.Settings.ConcDecimalStr
                                Case "MinVit"
                                    DecimalFormat = My.Settings.MinVitDecimalStr
                                Case "Composite"
                                    DecimalFormat = My.Settings.CompositesDecimalStr
                                Case Else
                                    DecimalFormat = My.Settings.MinVitDecimalStr
                            End Select
                            ' The cell shows the weight from DisplayWeight, formatted with the
                            ' decimal pattern chosen for the feed type.
                            .Cells(I + 2, Shot + 1).Text = Format(DisplayWeight(ThisFeedAmount), DecimalFormat)
                            .Cells(I + 2, Shot + 1).Style.TextAlignHorz = AlignHorzEnum.Right

                            ' The total adds the formatted cell value parsed back to a number, not
                            ' the raw amount, so it matches the sum of the printed cells. For
                            ' example, 1.234 printed as "1.2" adds 1.2. The total itself always
                            ' prints with three decimals.
                            grandtot += CSng(Format(DisplayWeight(ThisFeedAmount), DecimalFormat))
                        Else
                            .Cells(I + 2, Shot + 1).Text = RM.GetString("N/A")
                            .Cells(I + 2, Shot + 1).Style.TextAlignHorz = AlignHorzEnum.Center
                        End If
                    Next
                End If

                .Cells(FdIDList.Count + 2, Shot + 1).Text = Format(grandtot, "0.000")
                .Cells(FdIDList.Count + 2, Shot + 1).Style.TextAlignHorz = AlignHorzEnum.Right

            Next
            'Make the columns narrow
            Dim RColWidth As Double
            Dim RColAmtWidth As Double
            ' Widths are in cm, and each case adds up to a fixed table width. Five or fewer shots
            ' total 10 cm, for example 3 shots give 5.5 + 3 × 1.5 = 10. Six to ten shots total
            ' about 20 cm, for example 8 shots give 5 + 8 × 1.875 = 20.
            Select Case shotcount
                Case 1
                    RColWidth = 8
                    RColAmtWidth = 2
                Case 2
                    RColWidth = 6
                    RColAmtWidth = 2
                Case 3
                    RColWidth = 5.5
                    RColAmtWidth = 1.5
                Case 4
                    RColWidth = 5
                    RColAmtWidth = 1.25
                Case 5
                    RColWidth = 4
                    RColAmtWidth = 1.2
                Case 6
                    RColWidth = 8
                    RColAmtWidth = 2
                Case 7
                    RColWidth = 6
                    RColAmtWidth = 2
                Case 8
                    RColWidth = 5
                    RColAmtWidth = 1.875
                Case 9
                    RColWidth = 5
                    RColAmtWidth = 1.667
                Case 10
                    RColWidth = 5
                    RColAmtWidth = 1.5
            End Select

            ' The name column is left-aligned with a 0.1 cm left pad. The amount columns below are
            ' right-aligned with a 0.1 cm right pad.
            .Cols(0).Width = New C1.C1Preview.Unit(RColWidth, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            .Cols(0).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
            .Cols(0).CellStyle.Padding.Left = New C1.C1Preview.Unit(0.1, C1.C1Preview.UnitTypeEnum.Cm)
            For I As Integer = 1 To shotcount
                .Cols(I).Width = New C1.C1Preview.Unit(RColAmtWidth, C1.C1Preview.UnitTypeEnum.Cm)
                .Cols(I).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
                .Cols(I).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                .Cols(I).CellStyle.Padding.Right = New C1.C1Preview.Unit(0.1, C1.C1Preview.UnitTypeEnum.Cm)
            Next

            'set the height

            Dim RationTopRSummaryHeightIN As Single = 0
            ' Header rows are 0.5 cm and every other row is 0.75 cm, and their sum is used as the
            ' table height in cm. With four feeds that is 2 × 0.5 + 5 × 0.75 = 4.75 cm.
            For I As Integer = 0 To .Rows.Count - 1
                If I <= 1 Then
                    .Rows(I).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                    RationTopRSummaryHeightIN += 0.5
                Else
                    .Rows(I).Height = New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Cm)
                    RationTopRSummaryHeightIN += 0.75
                End If
            Next

            ' Up to five shots take just under half the page width, matching the 10 cm column
            ' total. More shots take nearly the full width, matching the 20 cm total.
            If shotcount <= 5 Then
                .Width = "48.5%"
            Else
                .Width = "98%"
            End If

            .Height = New C1.C1Preview.Unit(RationTopRSummaryHeightIN, C1.C1Preview.UnitTypeEnum.Cm)
            ' Black grid lines are drawn on every cell, including empty cells of shots without a
            ' recipe.
            .Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)
        End With
        Return T
    End Function


End Module
