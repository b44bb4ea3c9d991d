' Builds the C1 preview tables for ration reports. These are a grid that sets the output values of
' several ration shots side by side, a table of each shot's notes, and a custom report page for
' one clsCattle object. Ration_Shot_Results and Ration_Shot_Notes return tables for the caller to
' place. Custom_Report adds a title, a summary, a ration table, a custom output table and an
' optional signature straight into the document body. Custom_Report moves curX past the ration
' table, so the table from Custom_Report_Table sits to its right at the same curY. Labels and
' values come from the Get_ label and value functions.
Option Strict Off
Option Explicit On
Imports C1.C1Report
Imports C1.C1Preview
Imports ADODB
Imports C1.Win.C1Report.Script
Imports System.Drawing.Printing
Imports C1.C1Excel
Imports System.Data.OleDb
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_ReportsCode

	'=========================================================================================
	'	This procedure creates the Ration Shot Results Summary for the Ration Shot Notes report
	'=========================================================================================
	Function Ration_Shot_Results(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal RationShots As List(Of clsCattle)) As C1.C1Preview.RenderTable

		'c1 preview formatting
		Dim rt As New C1.C1Preview.RenderTable
		Dim i As Integer
        Dim ii As Integer = 0
		Dim n As Integer
		Dim RS As clsCattle

		'====== set up rendertable of ration output results
		n = RationShots.Count
		' Row 0 is the header, with the Output caption in column 0 and the name of ration shot i
		' in column i + 1. Each later row holds one output across all shots.
		With rt

			.Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
			.Cells(0, 0).Text = RM.GetString("Output")

			For i = 0 To n - 1
				.Cells(0, i + 1).Text = RationShots(i).Name
			Next i

			' The loop runs to n inclusive because the header has n + 1 cells: the label column
			' plus one column per shot.
			For i = 0 To n
				.Cells(0, i).Style.TextAlignHorz = AlignHorzEnum.Center
				.Cells(0, i).Style.TextAlignVert = AlignVertEnum.Center
				.Cells(0, i).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
			Next i

			Dim RatLabel As String
			Dim ValFormat As String
			Dim RatValue As Single


			Dim j As Integer
			' Maps an output name to its table row. Rows are numbered from 1 because row 0 is the
			' header.
			Dim outputRows As New Dictionary(Of String, Integer)
			For counter = 0 To n - 1
				RS = RationShots(counter)
                ' Each visible output keeps one row, shared by all scenarios, in the order the
                ' outputs first appear, so values line up with their labels.
                ii = 0
				If RS.RecipeOutputs.Count > 0 Then
					For j = 0 To RS.RecipeOutputs.Count - 1
						Dim rationOutput = RS.RecipeOutputs(j)                        'get the ration output name
						Dim rationOutputName = rationOutput.Output
						RatLabel = Get_Ration_Output_Label(RS, rationOutputName)                       'get ration output label
						If rationOutput.Visible = True Then
							' The first shot that shows an output claims the next row (Count + 1),
							' and later shots reuse that row. If shot A shows X and Y and shot B
							' shows Y and Z, the rows are X = 1, Y = 2 and Z = 3, and B's cell in
							' row 1 stays empty.
							If Not outputRows.TryGetValue(rationOutputName, ii) Then
								ii = outputRows.Count + 1                              'new row for this output
								outputRows.Add(rationOutputName, ii)
							End If
							ValFormat = "0.00"                                        'value format
							RatValue = Get_Ration_Output_Value(rationOutputName, RS)
							'----------Entering label and value for rations in custom output and then checking to see if they should be on this list.
							.Cells(ii, 0).Text = RatLabel                             'add output label to table
							.Cells(ii, counter + 1).Text = Format(RatValue, ValFormat) 'add output value to table
							.Cells(ii, 0).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Inch)
							.Cells(ii, counter + 1).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
						End If
						' Lets the UI handle pending events between outputs while a long table is
						' built.
						Application.DoEvents()                                        'process an event
					Next j
				End If
			Next counter
		End With

		rt.Cols(0).Width = New C1.C1Preview.Unit(4.5, UnitTypeEnum.Inch)
		rt.Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
		rt.Cols(0).Style.TextAlignVert = AlignVertEnum.Center
		rt.Cols(0).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Inch)
		Dim colWidth As Double
		' Sets the width in inches of each shot column from the shot count. For n = 3, each value
		' column is 1.5 inches beside the 4.5-inch label column. A count of 0 or above 10 matches
		' no case and leaves colWidth at 0.
		Select Case n
			Case 1, 2 : colWidth = 2
			Case 3 : colWidth = 1.5
			Case 4 : colWidth = 1.25
			Case 5 : colWidth = 1
			Case 6 : colWidth = 2.5
			Case 7 : colWidth = 2.1
			Case 8 : colWidth = 1.875
			Case 9 : colWidth = 1.66
			Case 10 : colWidth = 1.5
		End Select

		For i = 1 To n
			rt.Cols(i).Width = New Unit(colWidth, UnitTypeEnum.Inch)
			rt.Cols(i).Style.TextAlignHorz = AlignHorzEnum.Right
			rt.Cols(i).Style.TextAlignVert = AlignVertEnum.Center
			rt.Cols(i).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Inch)
		Next

		' ll adds up the fixed 0.4-inch row heights so the table height matches its rows. A header
		' plus four outputs gives 5 × 0.4 = 2.0 inches.
		Dim ll As Single = 0
		'Add heights for rows
		For i = 0 To rt.Rows.Count - 1
			rt.Rows(i).Height = New Unit(0.4, UnitTypeEnum.Inch)
			ll += 0.4
		Next

		' Five or fewer shots take about half the page width. From six shots on, the table takes
		' nearly the full width, which fits the wider column widths used from six shots on.
		If n <= 5 Then
			rt.Width = "48.5%"
		Else
			rt.Width = "98%"
		End If

		rt.Height = New C1.C1Preview.Unit(ll, UnitTypeEnum.Inch)
		rt.Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)

		Return rt

	End Function

	Function Ration_Shot_Notes(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal RationShots As List(Of clsCattle)) As C1.C1Preview.RenderTable

		Dim r As New C1.C1Preview.RenderTable
		Dim n As Integer = RationShots.Count                    'number of ration shots

		With r
			.Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

			.Cells(0, 0).Text = RM.GetString("Ration Shot")
			.Cells(0, 1).Text = RM.GetString("Notes")
			' Both header cells span rows 0 and 1, so the shot rows start at index 2 and shot i
			' lands in row i + 2.
			.Cells(0, 0).SpanRows = 2
			.Cells(0, 1).SpanRows = 2

            For i = 0 To n - 1
                .Cells(i + 2, 0).Text = RationShots(i).Name
                .Cells(i + 2, 1).Text = RationShots(i).Notes
            Next i

            ' Styles every row, header included. The loop below then gives row 0 centered text in
            ' both columns, which overrides the left alignment set here on column 1.
            For i = 0 To .Rows.Count - 1
                .Cells(i, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cells(i, 0).Style.TextAlignVert = AlignVertEnum.Center
                .Cells(i, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
                .Cells(i, 0).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Inch)
                .Cells(i, 0).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)

                .Cells(i, 1).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cells(i, 1).Style.TextAlignVert = AlignVertEnum.Center
                .Cells(i, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
                .Cells(i, 1).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Inch)
                .Cells(i, 1).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
            Next i

            For i = 0 To 1
                .Cells(0, i).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cells(0, i).Style.TextAlignVert = AlignVertEnum.Center
                .Cells(0, i).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
                .Cells(0, i).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Inch)
                .Cells(0, i).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
            Next
        End With

        ' The 6-inch and 14-inch columns add up to the 20-inch table width set below.
        r.Cols(0).Width = New C1.C1Preview.Unit(6, UnitTypeEnum.Inch)
        r.Cols(0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
        r.Cols(0).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
        r.Cols(0).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Inch)

        r.Cols(1).Width = New C1.C1Preview.Unit(14, UnitTypeEnum.Inch)
        r.Cols(1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
        r.Cols(1).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
        r.Cols(1).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Inch)

        Dim ll As Single = 0
        ' Each of the two rows under the spanned header gets 0.4 inch, so ll starts at 0.8.
        r.Rows(0).Height = New Unit(0.4, UnitTypeEnum.Inch)
        r.Rows(1).Height = New Unit(0.4, UnitTypeEnum.Inch)
        ll += 0.4 * 2
        For i = 0 To n - 1
            ' Allows one 0.4-inch line for each started block of 80 note characters, using integer
            ' division. A 170-character note gives 170 \ 80 + 1 = 3 lines, or 1.2 inches. An empty
            ' note still gets one line.
            Dim tot_cols As Integer = ((RationShots(i).Notes.Length) \ 80) + 1
            r.Rows(i + 2).Height = New Unit(0.4 * tot_cols, UnitTypeEnum.Inch)
            ll += 0.4 * tot_cols
        Next

		r.Width = New Unit(20, UnitTypeEnum.Inch)
		r.Height = New Unit(ll, UnitTypeEnum.Inch)
		r.Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)      'grid lines

		Return r

	End Function

	'===========================================================================================================
	Sub Custom_Report(ByRef Doc As C1PrintDocument, ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByVal CR As clsCustomReport, ByRef curX As Single, ByRef curY As Single)
		'This procedure creates the custom report page for a clsCattle object
		'===========================================================================================================

		With Doc
			Dim title_rt As New C1.C1Preview.RenderTable
			Dim summary_rt As New C1.C1Preview.RenderTable

			'=== add report title
			title_rt = ReportTitle(Doc, CR.Name & " " & "(" & C.Name & ")", curX, curY, -1)                    'set name of custom report

			'=== add summary of output properties to output chart
			summary_rt = Summary(Doc, C, curX, curY, -1)                                                            'add summary line

			'=== add title and summary
			.Body.Children.Add(title_rt)
			' Adds a half-inch gap between the title and the summary.
			.Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Inch)))                             'add spreader
			.Body.Children.Add(summary_rt)

			'=== add ration to report
			curX = 0.75
			Dim OP_rt As New C1.C1Preview.RenderTable
			Dim CR_rt As New C1.C1Preview.RenderTable
			Dim rt As Integer = curX                                                                            'save x-coordinate for outputs

			' Whether the feed price column and the grid lines appear follows the user's custom
			' report settings.
			OP_rt = OPSRation(Doc, C, 1.15, My.Settings.Show_Feed_Price_Column_on_Custom_Reports, My.Settings.Show_Feed_Price_Column_on_Custom_Reports, My.Settings.Show_Custom_Report_Grid_Lines)                                                                       'add ration section
			OP_rt.X = New Unit(curX, UnitTypeEnum.Inch)
			OP_rt.Y = New Unit(curY, UnitTypeEnum.Inch)

			' Moves curX past the ration table plus a 0.25-inch gap, reading the table's width as
			' inches. An 8-inch table moves curX from 0.75 to 9.0, and the output table starts
			' there at the same curY.
			curX = curX + (OP_rt.Width.Value + 0.25)

			'=== add custom report outputs
			If CR.Outputs.Count > 0 Then
				CR_rt = Custom_Report_Table(Doc, C, CR)
				' Custom_Report_Table returns Nothing when every output is blank. In that case the
				' table is neither positioned nor added.
				If CR_rt IsNot Nothing Then
					CR_rt.X = New Unit(curX, UnitTypeEnum.Inch)
					CR_rt.Y = New Unit(curY, UnitTypeEnum.Inch)
				End If
			End If

			' The ration table is added only after curX has been set from its width. Both tables
			' already carry absolute X and Y positions.
			.Body.Children.Add(OP_rt)
            If CR.Outputs.Count > 0 And Not CR_rt Is Nothing Then .Body.Children.Add(CR_rt)

            '=== add signature to report
            If My.Settings.Signature_CustomReports = True Then
                Dim sig_rt As New C1.C1Preview.RenderTable
                ' Appends the signature block only when the custom report signature setting is on.
                sig_rt = Signature_Block(Doc, 1, 23)
                .Body.Children.Add(sig_rt)
            End If

        End With

	End Sub

	Function Custom_Report_Table(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByVal CR As clsCustomReport) As C1.C1Preview.RenderTable
		'=== creates output table from custom report object
		Dim rt As New C1.C1Preview.RenderTable
		Dim rowCounter As Integer = 0
		Dim i As Integer
		Dim j As Integer
		Dim rowHt As Single
		Dim OP As String
		Dim output_name As String
		Dim output_value As Object

		If CR.Outputs.Count = 0 Then Return rt               'return empty rendertable if there are no outputs

		'===== add custom report outputs
        With rt
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            .Cells(0, 0).Text = RM.GetString("Output")
            .Cells(0, 1).Text = RM.GetString("Value")

            For i = 0 To 1
                .Cells(0, i).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cells(0, i).Style.TextAlignVert = AlignVertEnum.Center
                .Cells(0, i).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            Next

            '=== discard blank custom report outputs from bottom-up
            j = CR.Outputs.Count - 1         'starts at bottom of array
            Try
                Do While Trim(CR.Outputs(j)) = ""
                    j = j - 1
                Loop
            Catch ex As Exception : Exit Function
            End Try

            If CR.Outputs.Count > 0 Then
                '=== add outputs to table
                For i = 0 To j
                    OP = CR.Outputs(i)
                    output_name = Get_CR_Input_Output_Label(C, OP)                                 'get label for this output
                    output_value = Get_CR_Input_Output_Value(C, OP)                                'get value for this output

					' A numeric value of -999, or a text value that trims to empty, counts as
					' missing. Clearing output_name makes that row's two cells blank below.
					If IsNumeric(output_value) Then
						If CDbl(output_value) = -999 Then output_name = ""                           'do not add this output value if there is no value
					ElseIf Trim(CStr(output_value)) = "" Then
						output_name = ""                                                             'do not add this output value if there is no value
					End If

                    ' rowCounter grows for every output up to j, including the ones cleared above.
                    ' A missing value therefore leaves an empty row, and output i always lands in
                    ' row i + 1.
                    rowCounter = rowCounter + 1

                    If output_name <> "" Then
                        .Cells(rowCounter, 0).Text = output_name
                        ' Numeric values are shown with two decimals and any other value as its
                        ' string, both right-aligned in column 1.
                        If IsNumeric(output_value) Then
                            .Cells(rowCounter, 1).Text = Format((output_value), "0.00")
                        Else
                            .Cells(rowCounter, 1).Text = CStr(output_value)
                        End If
                    Else
                        .Cells(rowCounter, 0).Text = ""
                        .Cells(rowCounter, 1).Text = ""
                    End If

                    '=== table formatting
                    .Cells(rowCounter, 0).Style.TextAlignHorz = AlignHorzEnum.Left
                    .Cells(rowCounter, 1).Style.TextAlignHorz = AlignHorzEnum.Right

                    .Cells(rowCounter, 0).Style.TextAlignVert = AlignVertEnum.Center                'center vertically
                    .Cells(rowCounter, 1).Style.TextAlignVert = AlignVertEnum.Center

                    .Cells(rowCounter, 0).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Inch)       'adjust for indention
                    .Cells(rowCounter, 1).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)

                    Application.DoEvents()
                Next i
            End If

            ' The 5-inch and 4-inch columns add up to the 9-inch table width set below.
            .Cols(0).Width = New Unit(5, UnitTypeEnum.Inch)
            .Cols(1).Width = New Unit(4, UnitTypeEnum.Inch)

            rowHt = 0
            '=== add standard height for this chart
            For i = 0 To .Rows.Count - 1
                .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Inch)
                rowHt = rowHt + 0.5
            Next
            .Width = New Unit(9, UnitTypeEnum.Inch)       '-- data result section
            .Height = New Unit(rowHt, UnitTypeEnum.Inch)

            ' Grid lines follow the same custom report setting that Custom_Report passes for the
            ' ration table.
            If My.Settings.Show_Custom_Report_Grid_Lines Then
                .Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)      'grid lines
            Else
                .Style.GridLines.All = Nothing
            End If

        End With

		Return rt

	End Function

End Module
