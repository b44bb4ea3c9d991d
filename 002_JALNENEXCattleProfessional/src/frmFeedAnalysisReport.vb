Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Preview

''' <summary>
''' Options for the analysis report of one farm feed. The caller gives the feed and its own
''' document and preview dialog; Create fills Doc with the report and shows it in ppdFeedAnalysis.
''' </summary>
Public Class frmFeedAnalysisReport
    Inherits frmReportOptions

    ''' <summary>
    ''' Must be assigned before SetUp or Create_Report run: SetUp puts its Name in the caption, and
    ''' Create_Report reads its analysis values, ID, type, lab details and notes.
    ''' </summary>
    Public Feed As clsFeed
    ''' <summary>
    ''' Create_Report clears this document and rebuilds it, so content from an earlier report is
    ''' replaced, not added to.
    ''' </summary>
    Public Doc As C1PrintDocument
    Public ppdFeedAnalysis As C1.Win.C1Preview.C1PrintPreviewDialog

    Public Sub SetUp()
        Me.Text = RM.GetString("Feed Analysis Report") & "  (" & Feed.Name & ")"
        chkNutrients.Text = RM.GetString("Nutrients")
        chkMinerals.Text = RM.GetString("Minerals")
        chkVitamins.Text = RM.GetString("Vitamins")
        chkAsFed.Text = RM.GetString("Show As-Fed Values")
        chkNotes.Text = RM.GetString("Show Notes")
        lblDecimals.Text = RM.GetString("Decimal Places")
    End Sub

    ''' <summary>
    ''' Order matters: the report is generated first, then the options form closes with OK, then the
    ''' preview opens without blocking.
    ''' </summary>
    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        Create_Report()
        Me.DialogResult = DialogResult.OK
        Me.Close()
        ppdFeedAnalysis.Show()
    End Sub

    ''' <summary>
    ''' One row per value: the DM-basis value, the as-fed value (scaled by the feed's DM) and units.
    ''' </summary>
    Private Sub Add_Rows(ByVal Rows As List(Of String()), ByVal Label As String, ByVal Value As Single, ByVal Units As String)
        ' The format string comes from the decimal-places box; for example, 2 gives "0.00" and 0
        ' gives "0", which rounds to whole numbers.
        Dim fmt As String = "0"
        If nudDecimals.Value > 0 Then fmt &= "." & New String("0"c, CInt(nudDecimals.Value))
        ' The as-fed value is Value times DM over 100; for example, CP 18 with DM 40 gives 18 * 40
        ' / 100 = 7.2. Each row array holds label, DM value, as-fed value and units at indexes 0
        ' to 3, the order Create_Report reads them back in.
        Rows.Add(New String() {RM.GetString(Label), Format(Value, fmt), Format(Value * Feed.DM / 100, fmt), Units})
    End Sub

    Private Sub Create_Report()
        Dim Rows As New List(Of String())
        If chkNutrients.Checked Then
            ' DM is added directly rather than through Add_Rows: it always shows two decimals
            ' whatever the decimals box says, and its as-fed cell stays empty.
            Rows.Add(New String() {RM.GetString("DM"), Format(Feed.DM, "0.00"), "", "(%)"})
            Add_Rows(Rows, "CP", Feed.CP, "(%DM)")
            Add_Rows(Rows, "SP", Feed.SP, "(%CP)")
            Add_Rows(Rows, "Ammonia", Feed.NPN, "(%SP)")
            Add_Rows(Rows, "ADIP", Feed.ADIP, "(%CP)")
            Add_Rows(Rows, "NDIP", Feed.NDIP, "(%CP)")
            Add_Rows(Rows, "aNDFom", Feed.NDF, "(%DM)")
            Add_Rows(Rows, "ADF", Feed.ADF, "(%DM)")
            Add_Rows(Rows, "Lignin", Feed.Lignin, "(%NDF)")
            Add_Rows(Rows, "peNDF", Feed.peNDF, "(%NDF)")
            Add_Rows(Rows, "NFC", Feed.NFC, "(%DM)")
            Add_Rows(Rows, "Sugar", Feed.Sugar, "(%DM)")
            Add_Rows(Rows, "Starch", Feed.Starch, "(%DM)")
            Add_Rows(Rows, "Soluble Fiber", Feed.SolFiber, "(%DM)")
            Add_Rows(Rows, "Ether Extract", Feed.EE, "(%DM)")
            Add_Rows(Rows, "Ash", Feed.Ash, "(%DM)")
        End If
        If chkMinerals.Checked Then
            Add_Rows(Rows, "Ca", Feed.Ca, "(%DM)")
            Add_Rows(Rows, "P", Feed.P, "(%DM)")
            Add_Rows(Rows, "Mg", Feed.Mg, "(%DM)")
            Add_Rows(Rows, "K", Feed.K, "(%DM)")
            Add_Rows(Rows, "S", Feed.S, "(%DM)")
            Add_Rows(Rows, "Na", Feed.Na, "(%DM)")
            Add_Rows(Rows, "Cl", Feed.Cl, "(%DM)")
            Add_Rows(Rows, "Fe", Feed.Fe, "(ppm)")
            Add_Rows(Rows, "Zn", Feed.Zn, "(ppm)")
            Add_Rows(Rows, "Cu", Feed.Cu, "(ppm)")
            Add_Rows(Rows, "Mn", Feed.Mn, "(ppm)")
            Add_Rows(Rows, "Se", Feed.Se, "(ppm)")
            Add_Rows(Rows, "Co", Feed.Co, "(ppm)")
            Add_Rows(Rows, "I", Feed.I, "(ppm)")
        End If
        If chkVitamins.Checked Then
            Add_Rows(Rows, "Vit-A", Feed.VitA, "(KIU/kg)")
            Add_Rows(Rows, "Vit-D", Feed.VitD, "(KIU/kg)")
            Add_Rows(Rows, "Vit-E", Feed.VitE, "(IU/kg)")
        End If

        ' All rows are gathered before the document is cleared and its page layout rebuilt.
        Doc.Clear()
        Dim imgLogo As New RenderImage
        imgLogo.Image = ProgramLogo
        Dim imgSecondaryLogo As New RenderImage
        imgSecondaryLogo.Image = SecondaryProgramLogo
        Dim Header As RenderTable = Get_Report_Header(imgLogo, imgSecondaryLogo)
        Dim Footer As RenderText = Get_Report_Footer()
        Dim layout As New PageLayout()
        layout.PageSettings = New C1PageSettings
        ' The header is used only when it has rows, and the footer only when one is returned;
        ' otherwise the page has none.
        If Header.Rows.Count > 0 Then layout.PageHeader = Header
        If Not Footer Is Nothing Then layout.PageFooter = Footer
        layout.PageSettings.TopMargin = New Unit(0.635, UnitTypeEnum.Cm)
        layout.PageSettings.BottomMargin = New Unit(1.27, UnitTypeEnum.Cm)
        layout.PageSettings.LeftMargin = New Unit(1.27, UnitTypeEnum.Cm)
        layout.PageSettings.RightMargin = New Unit(1.27, UnitTypeEnum.Cm)
        Apply_Watermark(layout)
        Doc.PageLayout = layout

        ' The title names the feed by GetSimplestFeedID of its ID, while the window caption uses
        ' Feed.Name.
        Doc.Body.Children.Add(ReportTitle(Doc, RM.GetString("Feed Analysis Report") & "  (" & GetSimplestFeedID(Feed.ID) & ")"))
        Dim Info As New RenderText
        Info.Text = RM.GetString("Farm") & ":  " & Farm.Name & vbCrLf & RM.GetString("Feed Type") & ":  " & RM.GetString(Feed.FeedType) & vbCrLf & _
                    RM.GetString("Date") & ":  " & Format(Now, "Long Date")
        ' The lab line is added only when the lab name is not blank after trimming.
        If Trim(Feed.Lab) <> "" Then Info.Text &= vbCrLf & RM.GetString("Lab Name") & ":  " & Feed.Lab & "    " & RM.GetString("Sample ID") & ":  " & Feed.LabSampleID
        Info.Style.Font = New Font(My.Settings.ProgramFont.Name, 10)
        Doc.Body.Children.Add(Info)
        Doc.Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))

        ' If no section box is checked, Rows is empty and the table is left out; the title and
        ' info block still print.
        If Rows.Count > 0 Then
            Dim T As New RenderTable(Doc)
            ' With the as-fed column hidden, the units column moves from index 3 to index 2, so
            ' there is no empty gap.
            Dim LastCol As Integer = If(chkAsFed.Checked, 3, 2)
            With T
                .Style.Font = New Font(My.Settings.ProgramFont.Name, 10)
                .Style.GridLines.All = New LineDef(Color.Black)
                .Cells(0, 0).Text = RM.GetString("Nutrient")
                .Cells(0, 1).Text = RM.GetString("DM Basis")
                If chkAsFed.Checked Then .Cells(0, 2).Text = RM.GetString("As-Fed Basis")
                .Cells(0, LastCol).Text = RM.GetString("Units")
                .Rows(0).Style.Font = New Font(My.Settings.ProgramFont.Name, 10, FontStyle.Bold)
                ' Data row r goes to table row r + 1 because row 0 holds the column headings.
                For r As Integer = 0 To Rows.Count - 1
                    .Cells(r + 1, 0).Text = Rows(r)(0)
                    .Cells(r + 1, 1).Text = Rows(r)(1)
                    If chkAsFed.Checked Then .Cells(r + 1, 2).Text = Rows(r)(2)
                    .Cells(r + 1, LastCol).Text = Rows(r)(3)
                Next
                .Cols(0).Width = New Unit(5, UnitTypeEnum.Cm)
                ' The name column is 5 cm wide; every column from 1 up to LastCol is 3 cm and
                ' centred.
                For c As Integer = 1 To LastCol
                    .Cols(c).Width = New Unit(3, UnitTypeEnum.Cm)
                    .Cols(c).Style.TextAlignHorz = AlignHorzEnum.Center
                Next
                .Style.FlowAlign = FlowAlignEnum.Center
                ' SplitIfLarge lets a long table continue onto the next page instead of being
                ' pushed whole to a new one.
                .SplitVertBehavior = SplitBehaviorEnum.SplitIfLarge
            End With
            Doc.Body.Children.Add(T)
        End If

        ' Notes print only when the box is checked and the feed's notes are not blank after
        ' trimming.
        If chkNotes.Checked AndAlso Trim(Feed.Notes) <> "" Then
            Doc.Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))
            Dim NotesText As New RenderText
            NotesText.Text = RM.GetString("Notes") & ":" & vbCrLf & Feed.Notes
            NotesText.Style.Font = New Font(My.Settings.ProgramFont.Name, 10)
            Doc.Body.Children.Add(NotesText)
        End If

        ' Generate must come after every body element is added and before the preview is shown, so
        ' the preview displays the finished pages.
        Doc.Generate()
    End Sub

End Class
