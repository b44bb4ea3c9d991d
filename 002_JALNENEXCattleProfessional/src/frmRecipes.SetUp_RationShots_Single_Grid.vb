' Rebuilds the Ration Shots tab's comparison grid so that each saved ration shot becomes one
' column, with the shots' feed amounts and evaluated ration outputs side by side. The method first
' scans every shot to gather the union of feeds and the outputs visible in any shot. It then sizes
' the sheet from those counts, fills feed cells on a dry-matter or as-fed basis chosen by a saved
' setting, and colours each output value against its recommended and safe ranges. Shot 0 fixes the
' order and labels of the output rows, and later shots are looked up by output name. Column sizing
' and padding run last, once every cell holds its text.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Resources

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the current ration shots on the Ration Shots tab
    ''' </summary>
    Public Sub SetUp_RationShots_Single_Grid()
        ' Raised for the whole rebuild; the normal path lowers it again at the end.
        RS_SettingUp = True
        ' With no shots there is nothing to compare, so the tab is reset instead of building an
        ' empty grid.
        If RationShots.Count = 0 Then 'no ration shots
            Reset_RationShots()
            Exit Sub
        End If
        Dim feed As clsFeed
        Dim comp As clsComposite
        Dim numShots As Integer = RationShots.Count
        ' These three lists run in parallel: index i of each holds the ID, name and type of the
        ' same feed, in the order that feed is first met across the shots.
        Dim FeedsToUse_Reg As New List(Of String)
        Dim FeednamesReg As New List(Of String)
        Dim feedTypesReg As New List(Of String)
        Dim RS As clsCattle
        Dim compFlag As Boolean, feedID As String, feedname As String
        Dim feedtype As String
        Dim feedamt As Single
        ' This one setting drives both the radio buttons below and whether feed amounts come from
        ' Get_DMamt or Get_AFamt.
        Dim DM_Basis As Boolean = My.Settings.RationShots_DM_Basis
        Dim decStr As String
        Dim rationOutput As String
        Dim rationValue As Single
        Dim green As Boolean, yellow As Boolean
        Dim rec_MinVal As Single, rec_Val As Single, rec_MaxVal As Single, rec_SafeMaxVal As Single
        Dim numGroupsToUse As Integer = 0
        Dim RS1_FirstOutputGroupRow As Integer = -1
        Dim outputsToUse As New List(Of String)

        ' Only the single groups grid is used here, so the outputs grid is hidden and its panel
        ' collapsed.
        fp_RS_Outputs.Visible = False
        splRationShots.Panel2Collapsed = True
        fp_RS_Groups.VerticalScrollBarPolicy = ScrollBarPolicy.Always
        radRS_DM_Basis.Text = RM.GetString("Dry Matter")
        radRS_AF_Basis.Text = RM.GetString("As-Fed")
        If DM_Basis Then
            radRS_DM_Basis.Checked = True
            radRS_AF_Basis.Checked = False
        Else
            radRS_AF_Basis.Checked = True
            radRS_DM_Basis.Checked = False
        End If
        btnPrintRationShots.Text = RM.GetString("Print Ration Shots")
        'Find all ingredients that appear in any of the shots and the outputs to use
        For shot = 0 To RationShots.Count - 1
            RS = RationShots(shot)
            With RS
                If .Ration.Recipe IsNot Nothing Then
                    If .Ration.Recipe.Feeds.Count > 0 Then
                        For i = 0 To .Ration.Recipe.Feeds.Count - 1
                            ' A recipe entry is either a plain feed, which keeps its own type, or
                            ' a composite, which is typed as "Composite".
                            If TypeOf (.Ration.Recipe.Feeds(i)) Is clsFeed Then
                                feed = .Ration.Recipe.Feeds(i)
                                feedtype = feed.FeedType
                                compFlag = False
                            Else
                                comp = .Ration.Recipe.Feeds(i)
                                feedtype = "Composite"
                                compFlag = True
                            End If
                            If compFlag = False Then
                                feedID = feed.ID
                                feedname = feed.Name
                            Else
                                feedID = comp.ID
                                feedname = comp.Name
                            End If
                            ' Checking the ID keeps a feed that several shots use to a single row;
                            ' e.g. shots using A,B and B,C give the rows A, B, C.
                            If Not FeedsToUse_Reg.Contains(feedID) Then
                                FeedsToUse_Reg.Add(feedID)
                                FeednamesReg.Add(feedname)
                                feedTypesReg.Add(feedtype)
                            End If
                        Next
                    End If
                End If
            End With
        Next

        ' Only outputs listed in shot 0 are candidates. An output is used if it is visible in shot
        ' 0, or if it is hidden there but visible under the same name in any later shot, so
        ' outputsToUse keeps shot 0's order.
        For o = 0 To RationShots(0).RecipeOutputs.Count - 1
            If RationShots(0).RecipeOutputs(o).Visible Then
                numGroupsToUse += 1
                outputsToUse.Add(RationShots(0).RecipeOutputs(o).Output)
            Else
                If RationShots.Count > 1 Then
                    Dim output As String = RationShots(0).RecipeOutputs(o).Output
                    Dim foundit As Boolean = False
                    For r = 1 To RationShots.Count - 1
                        RS = RationShots(r)
                        For ro = 0 To RS.RecipeOutputs.Count - 1
                            If RS.RecipeOutputs(ro).Output = output AndAlso RS.RecipeOutputs(ro).Visible Then
                                foundit = True
                                Exit For
                            End If
                        Next
                        ' One later shot showing the output is enough, so the search stops and the
                        ' output is added only once.
                        If foundit Then
                            numGroupsToUse += 1
                            outputsToUse.Add(output)
                            Exit For
                        End If
                    Next
                End If
            End If
        Next

        fp_RS_Groups.FocusRenderer = noFocus
        fp_RS_Outputs.FocusRenderer = noFocus
        fp_RS_Groups.HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded
        With fp_RS_Groups.ActiveSheet
            .ColumnHeader.Visible = False
            .RowHeader.Visible = True
            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor
            .RowHeader.AutoText = HeaderAutoText.Blank
            .RowHeader.DefaultStyle.Renderer = erhr
            .Columns.Count = numShots
            ' The layout is one header row, one row per feed, one blank separator row and one row
            ' per output; e.g. 3 feeds and 4 outputs give 9 rows, with feeds in rows 1-3, the
            ' blank at row 4 and outputs in rows 5-8.
            .Rows.Count = 1 + FeedsToUse_Reg.Count + 1 + numGroupsToUse
            If FeedsToUse_Reg.Count > 0 Then
                For f = 0 To FeedsToUse_Reg.Count - 1
                    ' The label is for display, while the Tag keeps the full ID that the fill loop
                    ' below reads back to look up amounts.
                    .Rows(f + 1).Label = GetSimplestFeedID(FeedsToUse_Reg(f))
                    .Rows(f + 1).Tag = FeedsToUse_Reg(f)
                Next
            End If
            For shot = 0 To RationShots.Count - 1 'column headers
                ' Row 0 holds one button per shot showing its name, and that cell's Tag stores the
                ' shot's column index as text.
                Dim rsButton As New ButtonCellType
                rsButton.Text = RationShots(shot).Name
                rsButton.TwoState = False
                .Columns(shot).Tag = RationShots(shot).Name
                Dim StrNotes As String
                ' A failure reading the notes is treated as having no notes, which leaves a plain
                ' empty popup note.
                Try
                    StrNotes = RationShots(shot).Notes
                Catch ex As Exception
                    StrNotes = ""
                End Try
                If StrNotes = "" Then
                    .Cells(0, shot).NoteStyle = NoteStyle.PopupNote
                    .Cells(0, shot).Note = ""
                Else
                    .Cells(0, shot).NoteStyle = NoteStyle.StickyNote
                    .Cells(0, shot).NoteIndicatorColor = System.Drawing.Color.Green
                    .Cells(0, shot).NoteIndicatorSize = New System.Drawing.Size(7, 7)
                    .Cells(0, shot).Note = StrNotes
                End If
                .Cells(0, shot).CellType = rsButton
                .Cells(0, shot).Locked = False
                .Cells(0, shot).Tag = CStr(shot)
                RS = RationShots(shot)
                ' A shot with no recipe or no feeds leaves its feed cells untouched.
                If RationShots(shot).Ration.Recipe IsNot Nothing AndAlso RationShots(shot).Ration.Recipe.Feeds.Count > 0 Then 'recipe contents
                    For i = 1 To FeedsToUse_Reg.Count
                        feedID = CStr(.Rows(i).Tag)
                        If RS.Ration.Recipe.ContainsFeed(feedID) Then
                            If DM_Basis Then
                                feedamt = RS.Ration.Recipe.Get_DMamt(feedID, RS.TotalDMFed)
                            Else
                                feedamt = RS.Ration.Recipe.Get_AFamt(feedID, RS.TotalDMFed)
                            End If
                        Else
                            ' -1 marks a feed this shot does not use, so the cell shows N/A
                            ' instead of an amount.
                            feedamt = -1
                        End If
                        If feedamt >= 0 Then
                            ' The feed type picks which decimal format setting applies. The tests
                            ' run in order, so a type containing "Forage" wins, additives share
                            ' the Min/Vit precision, and anything unmatched counts as concentrate.
                            If feedTypesReg(i - 1).Contains("Forage") Then
                                feedtype = "Forage"
                            ElseIf feedTypesReg(i - 1).Contains("Min/Vit") Then
                                feedtype = "MinVit"
                            ElseIf feedTypesReg(i - 1).Contains("Additive") Then
                                feedtype = "MinVit"
                            ElseIf feedTypesReg(i - 1) = "Composite" OrElse feedTypesReg(i - 1) = "Composites" Then
                                feedtype = "Composite"
                            Else
                                feedtype = "Conc"
                            End If

                            Select Case feedtype
                                Case "Forage" : decStr = My.Settings.ForagesDecimalStr
                                Case "Conc" : decStr = My.Settings.ConcDecimalStr
                                Case "MinVit" : decStr = My.Settings.MinVitDecimalStr
                                Case "Composite" : decStr = My.Settings.CompositesDecimalStr
                                Case Else : decStr = My.Settings.MinVitDecimalStr
                            End Select
                            .Cells(i, shot).CellType = New TextCellType
                            .Cells(i, shot).Text = Format(DisplayWeight(feedamt), decStr)
                            .Cells(i, shot).HorizontalAlignment = CellHorizontalAlignment.Center
                            .Cells(i, shot).Locked = True
                        Else
                            .Cells(i, shot).Text = RM.GetString("N/A")
                            .Cells(i, shot).HorizontalAlignment = CellHorizontalAlignment.Center
                            .Cells(i, shot).Locked = True
                        End If
                    Next
                End If
            Next
            ' The separator row sits just after the last feed row. RS1_FirstOutputGroupRow then
            ' walks down from it as each output row is filled, while firstOutputGroupRow keeps the
            ' starting point.
            RS1_FirstOutputGroupRow = FeedsToUse_Reg.Count + 1
            Dim firstOutputGroupRow = RS1_FirstOutputGroupRow
            .Rows(firstOutputGroupRow).Label = ""
            ' Tagged so the row padding counts on past it to the output rows below.
            .Rows(firstOutputGroupRow).Tag = "BLANK"

            ' Shot 0 is evaluated first so its output labels are current. Walking its
            ' RecipeOutputs in order through the outputsToUse filter gives the same row order that
            ' the values below use.
            RS = RationShots(0)
            RS.Evaluate()
            For r = 0 To RS.RecipeOutputs.Count - 1
                rationOutput = RS.RecipeOutputs(r).Output
                If outputsToUse.Contains(rationOutput) Then
                    RS1_FirstOutputGroupRow += 1
                    .Rows(RS1_FirstOutputGroupRow).Label = Get_Ration_Output_Label(RS, rationOutput)
                    .Rows(RS1_FirstOutputGroupRow).Tag = .Rows(RS1_FirstOutputGroupRow).Label
                End If
            Next
            For shot = 0 To RationShots.Count - 1
                'Ration outputs
                RS = RationShots(shot)
                ' Each shot is evaluated before its values are read. Outputs are fetched by name,
                ' so shots whose RecipeOutputs are ordered differently still line up with shot 0's
                ' rows.
                RS.Evaluate()
                RS1_FirstOutputGroupRow = firstOutputGroupRow
                .Cells(RS1_FirstOutputGroupRow, shot).Text = ""
                For r = 0 To outputsToUse.Count - 1
                    Dim recOutput As RationOutput = RS.RecipeOutputs(outputsToUse(r))
                    rationOutput = recOutput.Output
                    RS1_FirstOutputGroupRow += 1
                    ' SafeMinVal and SafeMaxVal bound the yellow band, and MinVal and MaxVal bound
                    ' the green band.
                    rec_MinVal = recOutput.SafeMinVal
                    rec_Val = recOutput.MinVal
                    rec_MaxVal = recOutput.MaxVal
                    rec_SafeMaxVal = recOutput.SafeMaxVal
                    rationValue = Get_Ration_Output_Value(rationOutput, RS)
                    ' A MinVal of -999 means the output has no recommendation, so it is shown
                    ' green whatever its value.
                    If rec_Val <> -999 Then
                        green = ValueInGreen(rationValue, rec_Val, rec_MaxVal)
                        If green = False Then
                            yellow = ValueInYellow(rationValue, rec_MinVal, rec_SafeMaxVal)
                        End If
                    Else
                        green = True
                    End If
                    .Cells(RS1_FirstOutputGroupRow, shot).CellType = Decimal2Cell
                    .Cells(RS1_FirstOutputGroupRow, shot).Value = rationValue
                    .Cells(RS1_FirstOutputGroupRow, shot).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(RS1_FirstOutputGroupRow, shot).Locked = True
                    ' Green takes precedence, yellow is consulted only when the value missed the
                    ' green band, and anything outside both bands is red.
                    If green Then
                        .Cells(RS1_FirstOutputGroupRow, shot).ForeColor = Color.Green
                    ElseIf yellow Then
                        .Cells(RS1_FirstOutputGroupRow, shot).ForeColor = Color.DarkGoldenrod
                    Else
                        .Cells(RS1_FirstOutputGroupRow, shot).ForeColor = Color.Red
                    End If
                Next
            Next
            ' Widths are set after all text is in place, so preferred widths reflect the widest
            ' content; e.g. a preferred width of 80 becomes 100.
            For c = 0 To .Columns.Count - 1 'widen all columns
                .Columns(c).Width = 1.25 * .Columns(c).GetPreferredWidth
            Next
            ' Padding is applied only after every shot's cells and column widths are set.
            SetUp_RS_Group_Excess_Columns()
            SetUp_RS_Group_Excess_Rows()

            ' The row header only grows, to 5% beyond its preferred width, and is never narrowed.
            If .RowHeader.Columns(0).Width < 1.05 * .RowHeader.Columns(0).GetPreferredWidth Then
                .RowHeader.Columns(0).Width = 1.05 * .RowHeader.Columns(0).GetPreferredWidth
            End If
        End With

        If RationShots.Count > 0 Then
            ' The tab title shows the number of shots, e.g. "Ration Shots (3)".
            tbpRationShots.Text = RM.GetString("Ration Shots") & " (" & CStr(RationShots.Count) & ")"
        Else
            tbpRationShots.Text = RM.GetString("Ration Shots (Empty)")
        End If

        ' Now that the grid has content, the empty-state label is hidden and the grid and basis
        ' selector are shown.
        lblNoRationShots.Visible = False
        splRationShots.Visible = True
        tlpRS_DM_AsFed.Visible = True

        RS_SettingUp = False
    End Sub

End Class
