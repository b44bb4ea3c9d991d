' Builds the diet summary section of a print document. A title and a cattle summary table are
' added to the body, separated by a half-character spacer. The diet summary table is then
' positioned horizontally according to DS_Option and vertically at curY, and followed by another
' spacer.
Option Strict Off
Option Explicit On
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports C1.C1Excel
Imports C1.C1Preview
Imports JALNENEX.Cattle_Class_Library
Imports ListLabel
Imports FarPoint.Win.Spread.Model

Partial Module mod_ReportsCode


#Region "Ration Summary Reports"
    Public Sub Diet_Summary_Report(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, Optional ByVal DS_Option As Integer = 3, Optional ByRef curX As Single = 0, Optional ByRef curY As Single = -1)

        Dim DietSummary As C1.C1Preview.RenderTable
        Dim RationTitle As C1.C1Preview.RenderTable
        Dim SummaryTable As C1.C1Preview.RenderTable

        With Doc
            'Title
            RationTitle = ReportTitle(Doc, RM.GetString("Diet Summary"), curX, curY)

            'Summary
            SummaryTable = Summary(Doc, C, curX, curY)

            'Summary Table
            .Body.Children.Add(RationTitle)
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Char)))
            .Body.Children.Add(SummaryTable)

            'Diet Summary
            DietSummary = New C1.C1Preview.RenderTable
            ' Option 3 places the diet table further right, at 3.295 characters versus 1.295 for
            ' any other value. Because curX is passed ByRef, this choice also overwrites the
            ' caller's value.
            Select Case DS_Option
                Case 3
                    curX = 3.295
                Case Else
                    curX = 1.295
            End Select
            DietSummary = Diet_Summary_Table(Doc, C, DS_Option)
            DietSummary.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Char)
            ' The table is placed at curY as it stands after the ReportTitle and Summary calls.
            DietSummary.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Char)
            .Body.Children.Add(DietSummary)
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Char)))

        End With

    End Sub

#End Region


End Module
