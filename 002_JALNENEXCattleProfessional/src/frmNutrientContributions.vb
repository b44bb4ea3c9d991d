Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' A pop-up that breaks one ration output down by the feeds (and other sources) that supply
''' it: each source's daily amount, its share of the total and, where the ration has costs, the
''' cost per unit of the nutrient it supplies. The recipe screen shows it only when fpNutrient
''' has rows, and closes it when it loses the focus.
''' </summary>
Public Class frmNutrientContributions

    Public Sub New(ByVal C As clsCattle, ByVal OutputLabel As String, ByVal Output As String, ByVal X As Integer, ByVal Y As Integer, ByVal Notes As String)
        InitializeComponent()
        Location = New Point(X, Y)

        Dim Nutrient As String = ""
        Dim NutrientUnits As String = ""
        Dim NutConts As Dictionary(Of String, Single) = Nothing
        Dim CostPerNut As Dictionary(Of String, Single) = Nothing
        C.Get_Nutrient_Contributions(Output, Nutrient, NutrientUnits, NutConts, CostPerNut, Notes)

        Text = RM.GetString("Nutrient Contributions") & ":  " & OutputLabel
        lblNotes.Text = RM.GetString(Notes)
        lblNotes.Visible = Trim(Notes) <> ""

        Dim Total As Single = 0
        If NutConts IsNot Nothing Then
            For Each Amt As Single In NutConts.Values
                Total += Amt
            Next
        End If

        With fpNutrient.Sheets(0)
            .ColumnCount = 4
            .RowHeader.Visible = False
            .ColumnHeader.Cells(0, 0).Text = RM.GetString("Source")
            .ColumnHeader.Cells(0, 1).Text = RM.GetString(Nutrient) & " (" & NutrientUnits & ")"
            .ColumnHeader.Cells(0, 2).Text = "% " & RM.GetString("of Total")
            .ColumnHeader.Cells(0, 3).Text = RM.GetString("Cost") & "/" & NutrientUnits
            .Columns(0).Width = 200
            .Columns(1).Width = 90
            .Columns(2).Width = 70
            .Columns(3).Width = 80
            .RowCount = 0
            ' Sources that supply none of the nutrient are left out.
            If NutConts IsNot Nothing Then
                For Each Source As String In NutConts.Keys
                    If NutConts(Source) = 0 Then Continue For
                    Dim r As Integer = .RowCount
                    .RowCount = r + 1
                    .Cells(r, 0).Text = If(Farm.FeedIDs.Contains(Source), GetSimplestFeedID(Source), RM.GetString(Source))
                    .Cells(r, 1).Text = NutConts(Source).ToString("0.000")
                    .Cells(r, 2).Text = If(Total <> 0, (NutConts(Source) / Total * 100).ToString("0.0"), "")
                    .Cells(r, 3).Text = If(CostPerNut IsNot Nothing AndAlso CostPerNut.ContainsKey(Source), CostPerNut(Source).ToString("0.0000"), "")
                    .Rows(r).Locked = True
                Next
            End If
        End With
    End Sub

End Class
