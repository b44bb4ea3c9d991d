' Appends a Min/Vit report for one cattle record to a print document. It adds a title table, a
' half-centimetre spacer and a summary table, then the Min/Vit table at an explicit position, and
' a signature block if the setting allows.
Option Strict Off
Option Explicit On
Imports C1.C1Preview
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle.Professional.mod_RegionalSettingsCode

Partial Module mod_ReportsCode
    Public Sub MinVitReport(ByRef Doc As C1.C1Preview.C1PrintDocument, C As clsCattle, ByRef curX As Single, ByRef curY As Single)

        Dim NewRenderTable As New RenderTable
        Dim SummaryTable As New RenderTable
        NewRenderTable = ReportTitle(Doc, RM.GetString("Min/Vit Report"), curX, curY)
        SummaryTable = Summary(Doc, C, curX, curY)

        With Doc
            .Body.Children.Add(NewRenderTable)
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))
            .Body.Children.Add(SummaryTable)

            Dim NewRenderTable3 As New RenderTable
            ' curX is ByRef, so the caller also sees the margin reset to 0.75 cm.
            curX = CSng(0.75)
            NewRenderTable3 = MinVitTable(Doc, C)
            NewRenderTable3.X = New Unit(curX, UnitTypeEnum.Cm)
            ' Y comes from curY as it stands after the title and summary calls.
            NewRenderTable3.Y = New Unit(curY, UnitTypeEnum.Cm)

            .Body.Children.Add(NewRenderTable3)

            ' The signature block uses the fixed arguments 1 and 23 rather than the cursor values.
            If My.Settings.Signature_MinVit Then
                Dim NewRenderTable2 As New RenderTable
                NewRenderTable2 = Signature_Block(Doc, CSng(1), CSng(23))
                .Body.Children.Add(NewRenderTable2)
            End If

        End With

    End Sub

End Module
