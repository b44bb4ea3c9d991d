' Builds a bordered print-document table for comparing feeds, with each column sized to its
' longest text, and measures or trims text to a width in centimetres. Text_For_Width calls
' Get_Text_Width_In_CM on each trial string. The structures below are value-type records for the
' spring feed report and the nutrients recycled report, at group, location and farm level. Group
' records hold figures that their properties scale by days, and by head count for cost. Location
' and farm records start zeroed, with empty lists and NumDaysAllSame set True.
Option Strict On
Option Explicit On

Imports C1.C1Preview

Partial Module mod_ReportsCode

    ''' <summary>
    ''' Row headers go down column 0 and column headers across row 0, so TableData(i)(j) lands in
    ''' cell (i+1, j+1) and cell (0,0) has no text. TableData needs at least one row, because the
    ''' column count comes from its first row; a row shorter than that first row fails on indexing.
    ''' The table is returned rather than added to Doc's body here.
    ''' </summary>
    Public Function Feed_Comparison_Tool_Table(ByRef Doc As C1PrintDocument, ByVal TableFont As Font, _
                                               ByVal ColHeaders As List(Of String), ByVal RowHeaders As List(Of String), _
                                               ByVal TableData As List(Of List(Of String))) As RenderTable
        Dim RepTable As New RenderTable(Doc)
        Dim ci As Integer, ri As Integer
        Dim NumRows As Integer = TableData.Count
        Dim NumCols As Integer = TableData(0).Count

        'Add data
        With RepTable
            ' The table style uses a regular-weight copy of TableFont, so a bold or italic
            ' TableFont still gives plain cell text, while the widths below are measured with
            ' TableFont itself.
            .Style.Font = New Font(TableFont.Name, TableFont.Size, FontStyle.Regular)
            For i = 0 To RowHeaders.Count - 1
                .Cells(i + 1, 0).Text = RowHeaders(i)
                .Cells(i + 1, 0).CellStyle.Padding.All = New Unit(0.07, UnitTypeEnum.Cm)
                .Cells(i + 1, 0).Style.TextAlignHorz = AlignHorzEnum.Right
            Next
            ' Row 0, the column header row, is made a table header so it repeats on each page when
            ' the table spans pages.
            .RowGroups(0, 1).Header = TableHeaderEnum.All
            For i = 0 To ColHeaders.Count - 1
                .Cells(0, i + 1).Text = ColHeaders(i)
                .Cells(0, i + 1).CellStyle.Padding.All = New Unit(0.07, UnitTypeEnum.Cm)
                .Cells(0, i + 1).Style.TextAlignHorz = AlignHorzEnum.Center
            Next
            For i = 0 To NumRows - 1
                ri = i + 1
                For j = 0 To NumCols - 1
                    ci = j + 1
                    .Cells(ri, ci).Text = TableData(i)(j)
                    .Cells(ri, ci).Style.TextAlignHorz = AlignHorzEnum.Center
                    .Cells(ri, ci).CellStyle.Padding.All = New Unit(0.07, UnitTypeEnum.Cm)
                Next
            Next
            'Format cols
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Right
            For i = 1 To .Cols.Count - 1
                .Cols(i).Style.TextAlignHorz = AlignHorzEnum.Center
            Next

            'Set col widths so text fits - get max length text in each col and use that to set col width
            Dim tempTxt As String
            Dim charCnt As Integer
            Dim TxtWidthCM As Single
            Dim ColWidths As New List(Of Single)
            ' Each column's longest text is chosen by character count, not by drawn width, and
            ' only that one string is measured; on a tie the first one found is kept because the
            ' comparison is strict.
            For i = 0 To .Cols.Count - 1
                tempTxt = ""
                charCnt = 0
                For j = 0 To .Rows.Count - 1
                    If .Cells(j, i).Text.Length > charCnt Then
                        tempTxt = .Cells(j, i).Text
                        charCnt = .Cells(j, i).Text.Length
                    End If
                Next
                TxtWidthCM = C1.C1Preview.C1PrintDocument.MeasurementGraphics.MeasureString(tempTxt, TableFont).Width
                ' The measured width is divided by 40, rounded to one decimal and padded by 0.2
                ' cm; for example, a measured width of 100 gives 100 / 40 = 2.5, then 2.7 cm.
                ColWidths.Add(CSng(Math.Round(TxtWidthCM / 40.0F, 1) + 0.2))
            Next

            ' The column widths are summed so that the table's own width matches the total of its
            ' columns.
            Dim TotalTblWidth As Single = 0
            For i = 0 To .Cols.Count - 1
                TxtWidthCM = ColWidths(i)
                TotalTblWidth += TxtWidthCM
                .Cols(i).Width = New Unit(TxtWidthCM, UnitTypeEnum.Cm)
                .Cols(i).Style.TextAlignVert = AlignVertEnum.Center

                ' An extra 0.1 cm of padding goes on the left of the label column and on the right
                ' of each value column, on top of the 0.07 cm set on every cell.
                If i = 0 Then
                    .Cols(0).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Cm)
                Else
                    .Cols(i).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Cm)
                End If
            Next
            .Width = New Unit(TotalTblWidth, UnitTypeEnum.Cm)

            'Set borders
            .Style.GridLines.Top = New LineDef(Color.Black)
            .Style.GridLines.Bottom = New LineDef(Color.Black)
            .Style.GridLines.Left = New LineDef(Color.Black)
            .Style.GridLines.Right = New LineDef(Color.Black)
            ' The table-level grid lines draw the outer frame, and the per-row bottom and
            ' per-column right lines draw the inner grid.
            For i = 0 To .Rows.Count - 1
                .Rows(i).Style.GridLines.Bottom = New LineDef(Color.Black)
            Next
            For i = 0 To .Cols.Count - 1
                .Cols(i).Style.GridLines.Right = New LineDef(Color.Black)
            Next
        End With

        Return RepTable
    End Function

    Public Function Get_Text_Width_In_CM(ByVal txt As String, ByVal Fnt As Font) As Single
        ' TextRenderer gives the size in pixels, and both bitmap sides are kept at least 1 because
        ' Bitmap rejects a zero dimension, which empty text would otherwise give.
        Dim bmSize As Size = TextRenderer.MeasureText(txt, Fnt)
        Dim bm As New Bitmap(Math.Max(bmSize.Width, 1), Math.Max(bmSize.Height, 1))
        ' Pixels are converted to millimetres at the DPI of a Graphics on the bitmap (a new
        ' bitmap's own resolution reads 0 under Mono), then divided by 10 to give cm.
        ' For example, 96 px at 96 DPI gives 25.4 mm, which is 2.54 cm.
        Dim Width_CM As Decimal = CDec(bmSize.Width * 25.4 / Graphics.FromImage(bm).DpiX) / 10
        Return CSng(Width_CM)
    End Function

    ''' <summary>
    ''' Drops one trailing character per pass until the text fits Max_CM_Width. Empty text measures
    ''' zero, so text of which no character fits comes back empty.
    ''' </summary>
    Public Function Text_For_Width(ByVal orgText As String, ByVal Fnt As Font, ByVal Max_CM_Width As Single) As String
        ' Only the copy is trimmed, so orgText stays available for the comparison below.
        Dim sTmp As String = orgText

        Dim rowWidth As Single
        ' The body runs before the test, so the text is always measured at least once. Each pass
        ' that is too wide drops one character, and the next pass measures again. For example, if
        ' "Holstein" is too wide but "Holst" fits, three passes trim it, and the ellipsis step
        ' then returns "Hols...".
        Do
            rowWidth = Get_Text_Width_In_CM(sTmp, Fnt)
            If rowWidth > Max_CM_Width Then
                sTmp = sTmp.Remove(sTmp.Length - 1, 1)
            End If
        Loop Until rowWidth <= Max_CM_Width
        ' Text that fitted at the start comes back unchanged, with no ellipsis.
        If sTmp <> orgText AndAlso sTmp <> "" Then
            'Append ellipsis at end
            sTmp = sTmp.Remove(sTmp.Length - 1, 1)  'remove last character so that ellipsis can fit
            sTmp += "..."
        End If

        Return sTmp

    End Function

End Module

#Region "Spring Feed Report"
''' <summary>
''' Cost is used as a per-head, per-day figure, since each cost property multiplies it by both
''' NumAnimals and NumDays. Copying this structure copies only the list references, so copies share
''' the same DM_Amounts and AF_Amounts lists.
''' </summary>
Public Structure Group_FeedReqs

    Public Location As String
    Public Name As String
    Public NumAnimals As Integer
    Public NumDays As Integer
    Public DM_Amounts As List(Of Single)
    Public AF_Amounts As List(Of Single)
    Public TotalDMFed As Single
    Public TotalAsFed As Single
    Public Cost As Single

    Public Sub New(ByVal L As String, ByVal N As String)

        Location = L
        Name = N

        NumAnimals = 0
        NumDays = 0
        DM_Amounts = New List(Of Single)
        AF_Amounts = New List(Of Single)
        TotalDMFed = 0!
        TotalAsFed = 0.0!
        Cost = 0.0!
    End Sub

    ''' <summary>
    ''' For example, Cost 2 with 10 head and 30 days gives 600, which is divided by
    ''' DisplayWeight(TotalDMFed). A zero or negative total returns 0 instead of dividing.
    ''' </summary>
    Public ReadOnly Property Cost_per_Wt_DM() As Single
        Get
            If TotalDMFed > 0 Then
                Return CSng(Cost * NumAnimals * NumDays / DisplayWeight(TotalDMFed))
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Uses the same 600-style numerator as the dry-matter figure, over DisplayWeight of the as-fed
    ''' total, and returns 0 when that total is not positive.
    ''' </summary>
    Public ReadOnly Property Cost_per_Wt_AF() As Single
        Get
            If TotalAsFed > 0 Then
                Return CSng(Cost * NumAnimals * NumDays / DisplayWeight(TotalAsFed))
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' This is the numerator of the two per-weight figures; with Cost 2, 10 head and 30 days it
    ''' gives 600.
    ''' </summary>
    Public ReadOnly Property Cost_per_Grp_per_Time() As Single
        Get
            Return Cost * NumDays * NumAnimals
        End Get
    End Property
End Structure

''' <summary>
''' Unlike Group_FeedReqs, Cost here is the daily cost of all the animals. It is divided by
''' NumAnimals for a per-head figure, and multiplied only by NumDays to match TotalDMFed and
''' TotalAsFed, which cover the whole period.
''' </summary>
Public Structure Location_FeedReqs
    Public Name As String
    Public NumAnimals As Integer
    ''' <summary>
    ''' NumDays is Single here, while Group_FeedReqs uses Integer, so a fractional day count can be
    ''' held.
    ''' </summary>
    Public NumDays As Single
    ''' <summary>
    ''' Set True by the constructor; nothing in this structure reads it.
    ''' </summary>
    Public NumDaysAllSame As Boolean
    Public DM_Amounts As List(Of Single)
    Public AF_Amounts As List(Of Single)
    Public TotalDMFed As Single
    Public TotalAsFed As Single
    Public Cost As Single

    Public Sub New(ByVal N As String)

        Name = N

        NumAnimals = 0
        NumDays = 0
        NumDaysAllSame = True
        DM_Amounts = New List(Of Single)
        AF_Amounts = New List(Of Single)
        TotalDMFed = 0!
        TotalAsFed = 0!
        Cost = 0!
    End Sub

    ''' <summary>
    ''' For example, a daily Cost of 500 for 10 animals gives 50 per head; with no animals the
    ''' result is 0 rather than a division by zero.
    ''' </summary>
    Public ReadOnly Property Avg_Cost_per_Head() As Single
        Get
            If NumAnimals > 0 Then
                Return Cost / NumAnimals
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Cost times NumDays gives the period cost; for example, 500 a day for 30 days gives 15000,
    ''' which is divided by DisplayWeight of the period's dry-matter total.
    ''' </summary>
    Public ReadOnly Property Avg_Cost_per_Wt_DM() As Single
        Get
            If TotalDMFed > 0 Then
                Return Cost * NumDays / DisplayWeight(TotalDMFed)
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property Avg_Cost_per_Wt_AF() As Single
        Get
            If TotalAsFed > 0 Then
                Return Cost * NumDays / DisplayWeight(TotalAsFed)
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property Cost_per_Loc_per_Time() As Single
        Get
            ' Gives the same period cost as the per-weight numerators, such as 15000 for 500 a day
            ' over 30 days.
            Return Cost * NumDays
        End Get
    End Property
End Structure

''' <summary>
''' Has the same fields, starting values and formulas as Location_FeedReqs, so Cost is likewise a
''' daily cost for all animals and the per-head and per-weight figures use the same arithmetic.
''' </summary>
Public Structure Farm_FeedReqs
    Public Name As String
    Public NumAnimals As Integer
    Public NumDays As Single
    Public NumDaysAllSame As Boolean
    Public DM_Amounts As List(Of Single)
    Public AF_Amounts As List(Of Single)
    Public TotalDMFed As Single
    Public TotalAsFed As Single
    Public Cost As Single

    Public Sub New(ByVal N As String)

        Name = N

        NumAnimals = 0
        NumDays = 0
        NumDaysAllSame = True
        DM_Amounts = New List(Of Single)
        AF_Amounts = New List(Of Single)
        TotalDMFed = 0!
        TotalAsFed = 0!
        Cost = 0!
    End Sub

    Public ReadOnly Property Avg_Cost_per_Head() As Single
        Get
            If NumAnimals > 0 Then
                Return Cost / NumAnimals
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property Avg_Cost_per_Wt_DM() As Single
        Get
            If TotalDMFed > 0 Then
                Return Cost * NumDays / DisplayWeight(TotalDMFed)
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property Avg_Cost_per_Wt_AF() As Single
        Get
            If TotalAsFed > 0 Then
                Return Cost * NumDays / DisplayWeight(TotalAsFed)
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property Cost_per_Farm_per_Time() As Single
        Get
            ' For example, a daily Cost of 800 over 30 days gives 24000.
            Return Cost * NumDays
        End Get
    End Property
End Structure
#End Region

#Region "Nutrients Recycled Report"

''' <summary>
''' Each Total_ property scales its stored amount by NumDays only. NumAnimals is stored, but none of
''' the totals uses it.
''' </summary>
Public Structure Group_Excretion
    Public Location As String
    Public Name As String
    Public NumAnimals As Integer
    Public NumDays As Integer
    Public WetFeces As Single
    Public Urine As Single
    Public Manure As Single
    Public Fecal_N As Single
    Public Urine_N As Single
    Public Manure_N As Single
    Public Fecal_P As Single
    Public Urine_P As Single
    Public Manure_P As Single
    Public Fecal_K As Single
    Public Urine_K As Single
    Public Manure_K As Single

    ''' <summary>
    ''' C must refer to an object, because every field is read from it; Days is stored as given and
    ''' drives every total.
    ''' </summary>
    Public Sub New(ByVal C As Cattle_Class_Library.clsCattle, ByVal Days As Integer)
        Location = C.Location
        Name = C.Name
        NumAnimals = C.NumAnimals
        NumDays = Days
        WetFeces = C.GrpWetFeces
        Urine = C.GrpUrine
        Manure = C.GrpManure
        Fecal_N = C.GrpFecal_N
        Urine_N = C.GrpUrine_N
        Manure_N = C.GrpManure_N
        Fecal_P = C.GrpFecal_P
        Urine_P = C.GrpUrine_P
        Manure_P = C.GrpManure_P
        Fecal_K = C.GrpFecal_K
        Urine_K = C.GrpUrine_K
        Manure_K = C.GrpManure_K
    End Sub

    ''' <summary>
    ''' For example, WetFeces of 40 over 30 days gives 1200.
    ''' </summary>
    Public ReadOnly Property Total_WetFeces() As Single
        Get
            Return WetFeces * NumDays
        End Get
    End Property

    Public ReadOnly Property Total_Urine() As Single
        Get
            Return Urine * NumDays
        End Get
    End Property

    Public ReadOnly Property Total_Manure() As Single
        Get
            Return Manure * NumDays
        End Get
    End Property

    Public ReadOnly Property Total_Fecal_N() As Single
        Get
            Return Fecal_N * NumDays
        End Get
    End Property

    Public ReadOnly Property Total_Urine_N() As Single
        Get
            Return Urine_N * NumDays
        End Get
    End Property

    Public ReadOnly Property Total_Manure_N() As Single
        Get
            Return Manure_N * NumDays
        End Get
    End Property

    Public ReadOnly Property Total_Fecal_P() As Single
        Get
            Return Fecal_P * NumDays
        End Get
    End Property

    Public ReadOnly Property Total_Urine_P() As Single
        Get
            Return Urine_P * NumDays
        End Get
    End Property

    Public ReadOnly Property Total_Manure_P() As Single
        Get
            Return Manure_P * NumDays
        End Get
    End Property

    Public ReadOnly Property Total_Fecal_K() As Single
        Get
            Return Fecal_K * NumDays
        End Get
    End Property

    Public ReadOnly Property Total_Urine_K() As Single
        Get
            Return Urine_K * NumDays
        End Get
    End Property

    Public ReadOnly Property Total_Manure_K() As Single
        Get
            Return Manure_K * NumDays
        End Get
    End Property
End Structure

''' <summary>
''' Starts every amount at zero with NumDaysAllSame set True. Unlike Group_Excretion, it has no
''' total properties, so any scaling by days happens outside this structure.
''' </summary>
Public Structure Location_Excretion
    Public Name As String
    Public NumAnimals As Integer
    Public NumDays As Integer
    Public NumDaysAllSame As Boolean
    Public WetFeces As Single
    Public Urine As Single
    Public Manure As Single
    Public Fecal_N As Single
    Public Urine_N As Single
    Public Manure_N As Single
    Public Fecal_P As Single
    Public Urine_P As Single
    Public Manure_P As Single
    Public Fecal_K As Single
    Public Urine_K As Single
    Public Manure_K As Single

    Public Sub New(ByVal N As String)
        Name = N
        NumAnimals = 0
        NumDays = 0
        NumDaysAllSame = True
        WetFeces = 0.0!
        Urine = 0.0!
        Manure = 0.0!
        Fecal_N = 0.0!
        Urine_N = 0.0!
        Manure_N = 0.0!
        Fecal_P = 0.0!
        Urine_P = 0.0!
        Manure_P = 0.0!
        Fecal_K = 0.0!
        Urine_K = 0.0!
        Manure_K = 0.0!
    End Sub
End Structure

''' <summary>
''' Has the same fields and starting values as Location_Excretion, and likewise no total properties.
''' </summary>
Public Structure Farm_Excretion
    Public Name As String
    Public NumAnimals As Integer
    Public NumDays As Integer
    Public NumDaysAllSame As Boolean
    Public WetFeces As Single
    Public Urine As Single
    Public Manure As Single
    Public Fecal_N As Single
    Public Urine_N As Single
    Public Manure_N As Single
    Public Fecal_P As Single
    Public Urine_P As Single
    Public Manure_P As Single
    Public Fecal_K As Single
    Public Urine_K As Single
    Public Manure_K As Single

    Public Sub New(ByVal N As String)
        Name = N
        NumAnimals = 0
        NumDays = 0
        NumDaysAllSame = True
        WetFeces = 0.0!
        Urine = 0.0!
        Manure = 0.0!
        Fecal_N = 0.0!
        Urine_N = 0.0!
        Manure_N = 0.0!
        Fecal_P = 0.0!
        Urine_P = 0.0!
        Manure_P = 0.0!
        Fecal_K = 0.0!
        Urine_K = 0.0!
        Manure_K = 0.0!
    End Sub
End Structure

#End Region
