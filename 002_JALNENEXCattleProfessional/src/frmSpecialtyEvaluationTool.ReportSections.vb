Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Preview

Partial Public Class frmSpecialtyEvaluationTool
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The report's title table: the title and the program name on the first row, the evaluation
    ''' on the second. It is placed at curY (cm), or at Ypos when that is zero or more, and curY
    ''' moves past it.
    ''' </summary>
    Private Function SpecialtyEvaluationReportTitle(ByRef Doc As C1PrintDocument, ByVal TitleStr As String, ByVal Evaluation As String,
                                                    ByRef curX As Single, ByRef curY As Single, Optional ByVal Ypos As Single = -1) As RenderTable
        ' The table's Y is fixed in centimetres from curY, so the caller's cursor must already be
        ' in centimetres before this call.
        Dim T As New RenderTable
        ' Ypos defaults to -1, so passing zero or more repositions the cursor before placing the
        ' table, and leaving it out keeps the caller's running position.
        If Ypos >= 0 Then curY = Ypos
        With T
            .Cells(0, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
            .Cells(0, 0).Text = TitleStr
            .Cells(0, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
            .Cells(0, 1).Text = "JALNENEX.Cattle.Professional"
            .Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cells(1, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 10, FontStyle.Regular)
            ' A blank or whitespace-only evaluation is replaced before the lookup below, so the
            ' second row always shows some evaluation text instead of an empty label.
            If Trim(Evaluation) = "" Then Evaluation = RM.GetString("None")
            .Cells(1, 0).Text = RM.GetString("Evaluation") & ":  " & RM.GetString(Evaluation)
            .Rows(0).Height = New Unit(0.6, UnitTypeEnum.Cm)
            .Rows(1).Height = New Unit(0.5, UnitTypeEnum.Cm)
            ' The table height, 1.1 cm, is the sum of the two row heights (0.6 + 0.5), so the
            ' cursor advance below matches the space the rows take.
            .Height = New Unit(1.1, UnitTypeEnum.Cm)
            .Y = New Unit(curY, UnitTypeEnum.Cm)
            ' The cursor moves past the table plus a 0.5 cm gap, so with curY = 2 the table sits
            ' at 2 cm and the next section starts at 3.6 cm.
            curY = curY + .Height.Value + 0.5
        End With
        Return T
    End Function

    ''' <summary>
    ''' The ration evaluated: each feed with its dry matter and as-fed amounts, and the totals.
    ''' </summary>
    Private Function Specialty_Evaluation_Report_Ration(ByVal C As clsCattle) As RenderTable
        Dim T As New RenderTable
        ' The unit suffix is built once and shared by both amount headers, so the DM and As Fed
        ' headers always name the same unit.
        Dim Units As String = " (" & kgORlbs() & ")"
        With T
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            .Cells(0, 0).Text = RM.GetString("Feed")
            .Cells(0, 1).Text = RM.GetString("DM") & Units
            .Cells(0, 2).Text = RM.GetString("As Fed") & Units
            For col As Integer = 0 To 2
                .Cells(0, col).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)
            Next
            Dim r As Integer = 1
            Dim TotalAF As Single = 0
            ' Feed rows start at row 1 under the header, so with three feeds they fill rows 1 to 3
            ' and the total lands on row 4.
            For f As Integer = 0 To C.Ration.Recipe.Feeds.Count - 1
                Dim DM As Single = C.Ration.Recipe.Get_DMamt(f, C.TotalDMFed)
                Dim AF As Single = C.Ration.Recipe.Get_AFamt(f, C.TotalDMFed)
                .Cells(r, 0).Text = GetSimplestFeedID(C.Ration.Recipe.FeedID(f))
                .Cells(r, 1).Text = Format(DisplayWeight(DM), "0.00")
                .Cells(r, 2).Text = Format(DisplayWeight(AF), "0.00")
                ' As-fed amounts are summed before DisplayWeight is applied, so the total is
                ' converted once, like the per-feed values.
                TotalAF += AF
                r += 1
            Next
            .Cells(r, 0).Text = RM.GetString("Total")
            ' The dry matter total is taken from TotalDMFed rather than summed from the rows,
            ' while the as-fed total is the running sum built above.
            .Cells(r, 1).Text = Format(DisplayWeight(C.TotalDMFed), "0.00")
            .Cells(r, 2).Text = Format(DisplayWeight(TotalAF), "0.00")
            For col As Integer = 0 To 2
                .Cells(r, col).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)
            Next
            ' Alignment starts at row 1, so the header keeps the default alignment while every
            ' feed row and the total row are right-aligned.
            For i As Integer = 1 To r
                .Cells(i, 1).Style.TextAlignHorz = AlignHorzEnum.Right
                .Cells(i, 2).Style.TextAlignHorz = AlignHorzEnum.Right
            Next
            .Cols(0).Width = New Unit(1.8, UnitTypeEnum.Inch)
            .Cols(1).Width = New Unit(0.8, UnitTypeEnum.Inch)
            .Cols(2).Width = New Unit(0.8, UnitTypeEnum.Inch)
            ' The table width is the sum of the three column widths (1.8 + 0.8 + 0.8 = 3.4
            ' inches).
            .Width = New Unit(3.4, UnitTypeEnum.Inch)
        End With
        Return T
    End Function

    ''' <summary>
    ''' The ration outputs of the diets compared: the diet as it is and with the evaluation, and
    ''' the snapshot diets first when they are shown. Only the outputs shown on the screen are
    ''' listed.
    ''' </summary>
    Private Function Specialty_Evalutation_Report_Results(ByVal RationShots As List(Of clsCattle)) As RenderTable
        Dim T As New RenderTable
        Dim Titles As New List(Of String)
        ' Exactly four diets is read as snapshot plus current, each with and without the
        ' evaluation, and the titles follow that order.
        If RationShots.Count = 4 Then
            Titles.AddRange({RM.GetString("Snapshot"), RM.GetString("Snapshot Evaluated"), RM.GetString("Current"), RM.GetString("Current Evaluated")})
        Else
            Titles.AddRange({RM.GetString("Current"), RM.GetString("Current Evaluated")})
        End If
        ' The first diet decides which outputs are listed and how they are labelled, and every
        ' other diet is then valued on those same outputs; the list must hold at least one diet.
        Dim C As clsCattle = RationShots(0)
        With T
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            .Cells(0, 0).Text = RM.GetString("Output")
            .Cells(0, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)
            For s As Integer = 0 To RationShots.Count - 1
                ' A column with no matching title, for example the third of three diets, is headed
                ' with that diet's own name.
                .Cells(0, s + 1).Text = If(s < Titles.Count, Titles(s), RationShots(s).Name)
                .Cells(0, s + 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)
                .Cells(0, s + 1).Style.TextAlignHorz = AlignHorzEnum.Right
            Next
            Dim r As Integer = 1
            For Each RO As RationOutput In C.RecipeOutputs
                ' Hidden outputs are skipped without advancing r, so no blank rows are left
                ' between visible ones.
                If Not RO.Visible Then Continue For
                .Cells(r, 0).Text = Get_Ration_Output_Label(C, RO.Output)
                For s As Integer = 0 To RationShots.Count - 1
                    .Cells(r, s + 1).Text = Format(Get_Ration_Output_Value(RO.Output, RationShots(s)), "0.00")
                    .Cells(r, s + 1).Style.TextAlignHorz = AlignHorzEnum.Right
                Next
                r += 1
            Next
            .Cols(0).Width = New Unit(1.6, UnitTypeEnum.Inch)
            For s As Integer = 1 To RationShots.Count
                .Cols(s).Width = New Unit(0.8, UnitTypeEnum.Inch)
            Next
            ' The width grows with the number of diets; four diets give 1.6 + 0.8 × 4 = 4.8
            ' inches.
            .Width = New Unit(1.6 + 0.8 * RationShots.Count, UnitTypeEnum.Inch)
        End With
        Return T
    End Function

    ''' <summary>
    ''' The note printed under the ration when an evaluation is chosen. EvalMode marks an
    ''' evaluation that comes from a product supplier's own figures.
    ''' </summary>
    Private Function Specialty_Evaluation_Report_Disclaimer(ByVal EvalMode As Boolean) As RenderParagraph
        Dim P As New RenderParagraph
        ' The two sentences are joined with two spaces, and the supplier sentence below is
        ' appended the same way.
        Dim Txt As String = RM.GetString("The evaluated results are estimates made by applying the selected evaluation to the model.") & "  " &
                            RM.GetString("They are not a guarantee of animal performance.")
        If EvalMode Then
            Txt &= "  " & RM.GetString("The evaluation uses figures supplied by the product's manufacturer.")
        End If
        P.Text = Txt
        P.Style.Font = New Font(My.Settings.ProgramFont.Name, 7, FontStyle.Italic)
        ' The 3.4-inch width matches the ration table, so the note lines up with the ration above
        ' it.
        P.Width = New Unit(3.4, UnitTypeEnum.Inch)
        Return P
    End Function

End Class
