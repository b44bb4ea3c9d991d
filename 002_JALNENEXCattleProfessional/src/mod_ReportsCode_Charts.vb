' Draws a pie chart of how much each feed contributes to one nutrient and returns it as an EMF
' image. Feeds are taken in the order of the caller's FeedIDs list, not the dictionary's order,
' and only those found in NutrientValues are kept. Each kept feed becomes its own single-point
' series, so slice order and colors follow that list. The chart control is built off-screen,
' sized, captured as an image, then disposed together with the fonts created for it.
Imports System.Drawing.Imaging



Module mod_ReportsCode_Charts

    ''' <summary>
    ''' Returns Nothing when Nutrient is blank or NutrientValues is missing or empty. Colors must
    ''' hold at least 20 entries, or as many as the kept feeds if there are fewer, because slice
    ''' colors cycle by index mod 20: the 21st feed reuses Colors(0). Dictionary keys not in FeedIDs
    ''' are never drawn.
    ''' </summary>
    Public Function Nutrient_Contributions_Chart(ByVal FeedIDs As List(Of String), ByVal Colors As List(Of Color), _
                                                 ByVal OutputName As String, ByVal Nutrient As String, _
                                                 ByVal NutrientUnits As String, _
                                                 ByVal NutrientValues As Dictionary(Of String, Single), ByVal Note As String) As Image

        'make the chart and add it to the Dictionary of images
        'we do it in 3 steps:
        'get the data, process it, make the chart
        'MAKE SURE WE HAVE THE RIGHT NUMBER OF COLORS FOR THE CHART!!!


        ' *** GET THE DATA ***
        Dim Feed_ID As String
        Dim Ration_Fd_Amt As Single = 0.0!
        Dim Nutr_Cont As Single
        'do a collection to store all this stuff:
        Dim Percent_Nutr_Cont As Dictionary(Of String, Single) = New Dictionary(Of String, Single)


        Dim HeaderFont, FooterFont, LegendFont As Font

        '*** GET THE OVERALL RATION AMOUNT WE HAVE TO WORK WITH
        If Nutrient = "" Then
            Return Nothing
        End If

        'Get total amount of nutrient contributed by all the ingredients
        If IsNothing(NutrientValues) Then
            Return Nothing
        End If

        If NutrientValues.Count = 0 Then
            Return Nothing
        End If

        ' Sums the values of the listed feeds to get the denominator for each percentage below.
        For n As Integer = 0 To FeedIDs.Count - 1
            Feed_ID = FeedIDs(n)
            If NutrientValues.ContainsKey(Feed_ID) Then
                Nutr_Cont = NutrientValues.Item(Feed_ID)
                Ration_Fd_Amt = Ration_Fd_Amt + Nutr_Cont
            End If
        Next

        'Then get the percentages
        For n As Integer = 0 To FeedIDs.Count - 1
            Feed_ID = FeedIDs(n)
            If NutrientValues.ContainsKey(Feed_ID) Then
                Nutr_Cont = NutrientValues.Item(Feed_ID)
                ' For example, values of 2, 3 and 5 add up to 10, giving 20, 30 and 50 percent.
                Dim Percent As Single = Nutr_Cont / Ration_Fd_Amt * 100
                Percent_Nutr_Cont.Add(Feed_ID, Percent)
            End If
        Next

        ' *** MAKE THE CHART ***

        Dim ContributionsChart As C1.Win.C1Chart.C1Chart = New C1.Win.C1Chart.C1Chart()
        With ContributionsChart
            .Style.BackColor = Color.White
            .Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None
            With .Header
                .Text = RM.GetString(Nutrient) & " (" & NutrientUnits & ")"
                HeaderFont = New Font("Arial", 12)
                .Style.Font = HeaderFont
                .Style.BackColor = Color.White
                .Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None
                .Style.Border.Thickness = 1
            End With
            With .Footer
                If Note <> "" Then
                    .Text = Note
                Else
                    .Text = ""
                End If
                FooterFont = New Font("Arial Narrow", 8)
                .Style.Font = FooterFont
                .LocationDefault = New Point(-1, -1)
                .Style.Autowrap = False
                .Visible = False
            End With
            With .ChartArea
                .Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None
                .Style.Border.Thickness = 1
            End With
            .ChartLabels.DefaultLabelStyle.BackColor = SystemColors.Info
            .ChartLabels.DefaultLabelStyle.Border.BorderStyle = _
                            C1.Win.C1Chart.BorderStyleEnum.Etched
            ' Configure the chart
            With .ChartGroups(0)
                ' Pie chart
                .ChartType = C1.Win.C1Chart.Chart2DTypeEnum.Pie
                .Pie.OtherOffset = 10
                .Pie.Start = 10
                With .ChartData
                    Dim nser As C1.Win.C1Chart.ChartDataSeries
                    ContributionsChart.ChartGroups(0).ChartData.SeriesList.Clear()
                    ' The arrays are sized for every dictionary key, then cut by ReDim Preserve to
                    ' jj, the last filled index, so unmatched keys leave no empty slices. If
                    ' nothing matches, jj stays -1, the arrays become empty, and no series is
                    ' added.
                    Dim values(NutrientValues.Keys.Count - 1) As Single
                    Dim Series_Colors(NutrientValues.Keys.Count - 1) As Color
                    Dim FeedIDs2 As New List(Of String)
                    Dim jj As Integer = -1
                    For n As Integer = 0 To FeedIDs.Count - 1
                        Feed_ID = FeedIDs(n)
                        If System.Linq.Enumerable.Contains(NutrientValues.Keys, Feed_ID) Then
                            'this feed contains the current nutrient
                            jj = jj + 1
                            FeedIDs2.Add(Feed_ID)
                            values(jj) = NutrientValues(Feed_ID)
                            If jj < 20 Then
                                Series_Colors(jj) = Colors(jj)
                            Else
                                Series_Colors(jj) = Colors(jj Mod 20)
                            End If
                        End If
                    Next
                    ReDim Preserve values(jj)
                    ReDim Preserve Series_Colors(jj)

                    For I As Integer = 0 To values.Length - 1
                        nser = .SeriesList.AddNewSeries()
                        nser.PointData.Length = 1
                        ' Each slice is a series with one point at x = 1. The value is rounded to
                        ' two decimals with Format and converted back, and both steps use the
                        ' current culture.
                        nser.PointData(0) = New PointF(1, CSng(Format(values(I), "0.00")))
                        nser.LineStyle.Color = Series_Colors(I)
                        Try
                            ' If GetSimplestFeedID throws, the raw feed ID is used instead. The
                            ' index check always passes, because FeedIDs2 holds one entry per
                            ' value.
                            nser.Label = mod_Main.GetSimplestFeedID(FeedIDs2.Item(I))
                        Catch
                            If I < FeedIDs2.Count Then
                                nser.Label = FeedIDs2.Item(I)
                            Else
                                nser.Label = ""
                            End If
                        End Try
                        With nser.DataLabel
                            .Compass = C1.Win.C1Chart.LabelCompassEnum.East
                            .Offset = -2
                            .Text = "{%YVAL:0.00%}"
                            .Style.BackColor = Color.Transparent
                            .Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None
                            .Visible = My.Settings.NutrConts_ShowPercentages
                        End With
                        Dim flabel As C1.Win.C1Chart.Label = ContributionsChart.ChartLabels.LabelsCollection.AddNewLabel()
                        flabel.AttachMethod = C1.Win.C1Chart.AttachMethodEnum.DataIndex
                        With flabel.AttachMethodData
                            .GroupIndex = 0
                            .PointIndex = 0
                            .SeriesIndex = I
                        End With
                        Try
                            flabel.Text = mod_Main.GetSimplestFeedID(FeedIDs2.Item(I))
                        Catch
                            If I < FeedIDs2.Count Then
                                flabel.Text = FeedIDs2.Item(I)
                            Else
                                flabel.Text = ""
                            End If
                        End Try
                        flabel.Compass = C1.Win.C1Chart.LabelCompassEnum.Radial
                        flabel.Connected = True
                        flabel.Offset = 10
                        flabel.Visible = My.Settings.NutrConts_ShowFeedLabels
                    Next

                End With
            End With
            ' Legend
            With .Legend
                .Compass = C1.Win.C1Chart.CompassEnum.East
                .Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None
                .Style.Border.Color = Color.WhiteSmoke
                .Style.Border.Thickness = 1
                LegendFont = New Font("Arial Narrow", 10)
                .Style.Font = LegendFont
                .Style.HorizontalAlignment = C1.Win.C1Chart.AlignHorzEnum.Near
                .Text = ""
                .Visible = True
            End With
            ' This size sets the dimensions of the image that GetImage captures.
            .Size = New Size(700, 400)
        End With

        'save image
        Dim ChartImage As Image = ContributionsChart.GetImage(ImageFormat.Emf)
        ContributionsChart.Dispose()
        HeaderFont.Dispose()
        FooterFont.Dispose()
        LegendFont.Dispose()
        Return ChartImage

    End Function

End Module
