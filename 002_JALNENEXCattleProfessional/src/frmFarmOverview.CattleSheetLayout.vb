' Lays out the cattle data grid on the farm overview form by padding its rows, choosing which
' input rows are visible for the groups in the sheet, and sizing its columns to the form width.
' Format_Cattle_Values is the entry point: it pads the rows first, then runs
' Customize_Cattle_Sheet on the first sheet, then extends the column. The two routines share the
' LastCattleRow field. Customize_Cattle_Sheet writes it when the condensed input view is active,
' and SetUp_Cattle_Inputs_Excess_Rows reads it to count filled rows. Because padding runs before
' customizing, each padding pass uses the LastCattleRow left by the previous customize pass, which
' is still 0 on the first call.
Imports FarPoint.Win

Partial Public Class frmFarmOverview
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Written only in the condensed-input branch of Customize_Cattle_Sheet and read only by
    ''' SetUp_Cattle_Inputs_Excess_Rows; while it is 0, no row counts as filled.
    ''' </summary>
    Dim LastCattleRow As Integer '  this variable holds the last row that is visible when the user is filling out data on the sheet

    Public Sub Format_Cattle_Values()
        ' Padding must happen before customizing, because Customize_Cattle_Sheet sets column
        ' widths and row visibility over whatever rows exist at that point.
        SetUp_Cattle_Inputs_Excess_Rows()
        Customize_Cattle_Sheet(fpData.Sheets(0))
        AppearanceFunctions.ExtendColumn(fpData, 999, 0, False)
    End Sub

    ''' <summary>
    ''' Adds locked filler rows so the grid always shows at least as many rows as
    ''' AppearanceFunctions.NumRowsToFit reports for fpData. Filler is appended after existing rows
    ''' and is never removed here, so repeated calls only grow the row count.
    ''' </summary>
    Public Sub SetUp_Cattle_Inputs_Excess_Rows()
        Dim r As Integer, FilledRowCount As Integer, AddedRows As Integer

        ' r is the target number of rows on screen; every later branch compares against it or
        ' builds exactly this many rows.
        r = AppearanceFunctions.NumRowsToFit(fpData)

        AddedRows = 0

        If fpData.ActiveSheet.Rows.Count > 0 Then

            FilledRowCount = 0
            For i As Integer = 0 To fpData.ActiveSheet.Rows.Count - 1
                ' A row counts as filled only if its index is below LastCattleRow and it is
                ' visible, so rows hidden by Customize_Cattle_Sheet do not count toward the
                ' target.
                If i < LastCattleRow AndAlso fpData.ActiveSheet.Rows(i).Visible Then FilledRowCount += 1
            Next i

            If FilledRowCount < r Then
                ' Worked example: if r is 20 and 12 rows count as filled, 8 rows are appended at
                ' the end.
                AddedRows = r - FilledRowCount
                fpData.ActiveSheet.Rows.Count += AddedRows
                'the next line locks the added rows
                For i As Integer = fpData.ActiveSheet.Rows.Count - AddedRows To fpData.ActiveSheet.Rows.Count - 1
                    ' Only the newly appended rows are locked, so existing data rows keep their
                    ' current editability.
                    fpData.ActiveSheet.Rows(i).Locked = True
                Next
                ' When padding was needed the scroll bar is forced on, so the grid's width stays
                ' the same whether or not it has to scroll.
                fpData.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
            Else
                fpData.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            End If
        Else  'If fpData.ActiveSheet.Rows.Count > 0 Then
            'if the sheet has no rows at all, it may have only columns, set rows to the right height
            fpData.ActiveSheet.Rows.Count = 0
            ' On a sheet with no rows, exactly r placeholder rows are built; each gets a
            ' single-space header label and a single-space, locked first cell so the blank grid
            ' cannot be typed into.
            fpData.ActiveSheet.Rows.Count = r
            For i As Integer = 0 To r - 1
                fpData.ActiveSheet.RowHeader.Rows(i).Label = " "
                fpData.ActiveSheet.Cells(i, 0).Text = " "
                fpData.ActiveSheet.Cells(i, 0).Locked = True
            Next
            fpData.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        End If
    End Sub
    ''' <summary>
    ''' Hides or shows the parameter rows of a sheet whose columns are cattle groups, according to
    ''' the values in its Animal Type, Breed Type, Breeding System and gain-method rows. It then
    ''' sizes the unused columns, colours the rows, and in condensed mode trims the sheet down to a
    ''' few key rows. The Show_ flags are inverted: True means the row is hidden.
    ''' </summary>
    Public Sub Customize_Cattle_Sheet(ByVal Sheet As FarPoint.Win.Spread.SheetView)

        ' in this subroutine variables and settings are boolean
        ' they are mostly true/false used to set the visibility of rows/columns true = hide, false=show
        '  this code is used to set what should be displayed based on information in the sheet

        Dim NumRows As Integer, NumCols As Integer
        ' Each of these stays at 0 if no row carries the matching tag, so the group loops below
        ' would then read row 0 instead.
        Dim AnimalType_Row As Integer, BreedType_Row As Integer, BreedSystem_Row As Integer, GainMethod_Row As Integer
        Dim ColWidth As Integer
        Dim Show_Days_Pregnant As Boolean, Record_Weights As Boolean
        Dim Show_BCs_9scale As Boolean, Show_BCs_5scale As Boolean, Show_Days_To_Target_BCS As Boolean, Show_Days_Since_Calving As Boolean
        Dim Show_Tert_Breed As Boolean, Show_Sec_Breed As Boolean, Show_Final_Weights As Boolean
        Dim Show_ADG_Gain As Boolean, Show_Mean_SBW As Boolean
        Dim Show_Mean_FBW As Boolean, Show_Target_SWG As Boolean, Show_Period_Gain As Boolean

        ' Every flag starts True (hidden) except the mean SBW/FBW flags, which come from user
        ' settings and act as an outer switch on all weight rows of that kind.
        Show_Mean_SBW = My.Settings.Show_SBW_Variables
        Show_Mean_FBW = My.Settings.Show_FBW_Variables
        Show_BCs_9scale = True
        Show_BCs_5scale = True
        Show_Days_Pregnant = True
        Show_Tert_Breed = True
        Show_Sec_Breed = True
        Show_Final_Weights = True
        Show_Days_Since_Calving = True
        Show_Days_To_Target_BCS = True
        Show_Target_SWG = True
        Show_ADG_Gain = True
        Show_Period_Gain = True

        NumRows = Sheet.Rows.Count
        NumCols = Sheet.Columns.Count

        ' On a sheet with no columns nothing is changed: visibility, widths, colours and
        ' LastCattleRow are all left as they are.
        If Sheet.Columns.Count <> 0 Then

            If Sheet.Columns.Count <> 1 Then
                Dim FirstValue As String = Sheet.Cells(0, 0).Value
                For C As Integer = 1 To Sheet.Columns.Count - 1
                    If Trim(Sheet.Cells(0, C).Value) <> "" AndAlso Sheet.Cells(0, C).Value <> FirstValue Then Exit For
                Next
            End If

            For R As Integer = 0 To Sheet.Rows.Count - 1
                ' When several rows carry the same tag, the last one found wins.
                If Sheet.Rows(R).Tag = "Animal Type" Then AnimalType_Row = R
                If Sheet.Rows(R).Tag = "Breed Type" Then BreedType_Row = R
                If Sheet.Rows(R).Tag = "Breeding System" Then BreedSystem_Row = R
                If Sheet.Rows(R).Tag = "How To Compute Gain?" Then GainMethod_Row = R
            Next

            ' find if any animal types are using lactation
            For C As Integer = 0 To Sheet.Columns.Count - 1
                ' Each scan reads group columns from left to right and stops at the first blank
                ' cell, so groups after a gap are ignored. A flag turned False by any one group
                ' stays False, so a row is shown if at least one group needs it.
                If Trim(Sheet.Cells(AnimalType_Row, C).Value) = "" Then Exit For
                Select Case CultureNeutralVal(Sheet.Cells(AnimalType_Row, C).Value)
                    Case "Lactating Dairy Cow", "Lactating Sheep", "Lactating Goat"
                        Show_BCs_5scale = False
                        Show_Days_Pregnant = False  ' If any of the groups has lactation in progress then days pregnant must be shown
                        Show_Days_Since_Calving = False
                        Show_Days_To_Target_BCS = False
                    Case "Lactating Beef Cow"
                        Show_BCs_9scale = False
                        Show_Days_Pregnant = False
                        Show_Days_Since_Calving = False
                        Show_Days_To_Target_BCS = False
                    Case "Dry Cow"
                        Show_Days_Pregnant = False
                        Show_Days_To_Target_BCS = False
                    Case "Dry Sheep", "Dry Goat"
                        Show_BCs_5scale = False
                        Show_Days_Pregnant = False
                        Show_Days_To_Target_BCS = False
                    Case "Replacement Heifer"
                        Show_Days_Pregnant = False
                    Case "Growing/Finishing", "Growing Sheep", "Growing Goat"
                        Show_Final_Weights = False
                    Case "Dual Purpose"
                        Show_Days_Pregnant = False
                        Show_Days_Since_Calving = False
                        Show_Days_To_Target_BCS = False
                End Select
            Next

            For C As Integer = 0 To Sheet.Columns.Count - 1
                If Trim(Sheet.Cells(BreedType_Row, C).Value) = "" Then Exit For
                ' Dairy groups reveal the 1-5 BCS rows and Beef groups reveal the 1-9 BCS rows; a
                ' sheet that mixes both shows both scales.
                Select Case CultureNeutralVal(Sheet.Cells(BreedType_Row, C).Value)
                    Case "Dairy"
                        Show_BCs_5scale = False
                    Case "Beef"
                        Show_BCs_9scale = False
                End Select
            Next
            For C As Integer = 0 To Sheet.Columns.Count - 1
                If Trim(Sheet.Cells(BreedSystem_Row, C).Value) = "" Then Exit For
                Select Case CultureNeutralVal(Sheet.Cells(BreedSystem_Row, C).Value)
                    ' A 3-way cross needs both the secondary and tertiary breed rows, while a
                    ' 2-way cross needs only the secondary one.
                    Case "3-Way Cross"
                        Show_Tert_Breed = False
                        Show_Sec_Breed = False
                    Case "2-Way Cross"
                        Show_Sec_Breed = False
                End Select

            Next
            For C As Integer = 0 To Sheet.Columns.Count - 1
                If Trim(Sheet.Cells(GainMethod_Row, C).Value) = "" Then Exit For
                ' Each gain method reveals its own inputs. For example, one group using Use Period
                ' In/Out and another using Use Inputted ADG reveals both the period rows and the
                ' mean-weight rows.
                Select Case CultureNeutralVal(Sheet.Cells(GainMethod_Row, C).Value)
                    Case "Use Target SWG"
                        Show_Target_SWG = False
                    Case "Use Inputted ADG"
                        Show_ADG_Gain = False
                    Case "Use Period In/Out"
                        Show_Period_Gain = False
                End Select
            Next
            ' As on the cattle inputs screen, the per-group rules stand when the sheet's barn holds
            ' groups; otherwise these rows are shown.
            Record_Weights = Farm.Location_Exists(Sheet.Cells(0, 0).Value) AndAlso Farm.Locations(Sheet.Cells(0, 0).Value).Cattle_Groups.Count > 0
            ' When no groups exist for the location named in the first cell, the calving, 1-5 BCS
            ' and pregnancy rows are forced visible whatever the group values say.
            If Not Record_Weights Then
                Show_Days_Since_Calving = False
                Show_BCs_5scale = False
                Show_Days_Pregnant = False
            End If

            ' Maps each tagged row to its flag. Rows with tags not listed here keep their current
            ' visibility.
            For R As Integer = 0 To Sheet.Rows.Count - 1
                Select Case Sheet.Rows(R).Tag
                    Case "Days Pregnant"
                        If Show_Days_Pregnant Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                    Case "Calving Interval", "Lactation Number"
                        If Show_Days_To_Target_BCS Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                    Case "Days Since Calving"
                        If Show_Days_Since_Calving Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                    Case "Calf Birth Weight (kg)", "Calf Birth Weight (lbs)", "Age of First Calving (months)"
                        ' Calf birth weight and age at first calving follow the days-pregnant
                        ' flag, so they appear together with Days Pregnant.
                        If Show_Days_Pregnant Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                    Case "Milk Production (kg/day)", "Milk Production (lbs/day)", "Milk Fat", "Milk True Protein", "Milk Crude Protein", "Milk Lactose"
                        ' All milk rows follow the days-since-calving flag, so they appear only
                        ' for lactating or dual-purpose groups, or when the barn has no groups.
                        If Show_Days_Since_Calving Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                    Case "BCS (1-9)"
                        If Show_BCs_9scale Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                    Case "BCS (1-5)"
                        If Show_BCs_5scale Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                    Case "Target BCS (1-9)"
                        ' A target BCS row needs two conditions: its scale must be revealed, and
                        ' some group must need days-to-target. For example, a Lactating Beef Cow
                        ' group sets both the 9-scale flag and the days-to-target flag to False,
                        ' so this row is shown.
                        If Show_BCs_9scale Then
                            Sheet.Rows(R).Visible = False
                        ElseIf Show_Days_To_Target_BCS Then
                            Sheet.Rows(R).Visible = False
                        Else
                            Sheet.Rows(R).Visible = True
                        End If
                    Case "Target BCS (1-5)"
                        If Show_BCs_5scale Then
                            Sheet.Rows(R).Visible = False
                        ElseIf Show_Days_To_Target_BCS Then
                            Sheet.Rows(R).Visible = False
                        Else
                            Sheet.Rows(R).Visible = True
                        End If
                    Case "Days To Reach Target BCS"
                        If Show_Days_To_Target_BCS Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                    Case "Secondary Breed"
                        If Show_Sec_Breed Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                    Case "Tertiary Breed"
                        If Show_Tert_Breed Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                    Case "Mean SBW (kg)", "Mean SBW (lbs)"
                        If Show_Mean_SBW Then
                            ' Mean-weight rows appear only when their setting is on and at least
                            ' one group computes gain from a target SWG or from an inputted ADG.
                            If Show_Target_SWG And Show_ADG_Gain Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                        Else
                            Sheet.Rows(R).Visible = False
                        End If
                    Case "Mean FBW (kg)", "Mean FBW (lbs)"
                        If Show_Mean_FBW Then
                            If Show_Target_SWG And Show_ADG_Gain Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                        Else
                            Sheet.Rows(R).Visible = False
                        End If
                    Case "Mature SBW (kg)", "Mature SBW (lbs)"
                        If Show_Mean_SBW Then
                            If Show_Days_Pregnant Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                        Else
                            Sheet.Rows(R).Visible = False
                        End If
                    Case "Mature FBW (kg)", "Mature FBW (lbs)"
                        If Show_Mean_FBW Then
                            If Show_Days_Pregnant Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                        Else
                            Sheet.Rows(R).Visible = False
                        End If
                    Case "Final SBW (kg)", "Final SBW (lbs)"
                        If Show_Mean_SBW Then
                            If Show_Final_Weights Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                        Else
                            Sheet.Rows(R).Visible = False
                        End If
                    Case "Final FBW (kg)", "Final FBW (lbs)"
                        If Show_Mean_FBW Then
                            If Show_Final_Weights Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                        Else
                            Sheet.Rows(R).Visible = False
                        End If
                    Case "Days In Period"
                        If Show_Period_Gain Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                    Case "PeriodDate_Start", "PeriodDate_End"
                        ' The period date rows need the period-dates setting on as well as a group
                        ' using period in/out gain.
                        If My.Settings.CattleInputs_Show_Period_Dates Then
                            If Show_Period_Gain Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                        Else
                            Sheet.Rows(R).Visible = False
                        End If
                    Case "Period-In SBW (kg)", "Period-In SBW (lbs)", "Period-Out SBW (kg)", "Period-Out SBW (lbs)"
                        If Show_Mean_SBW Then
                            If Show_Period_Gain Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                        Else
                            Sheet.Rows(R).Visible = False
                        End If
                    Case "Period-In FBW (kg)", "Period-In FBW (lbs)", "Period-Out FBW (kg)", "Period-Out FBW (lbs)"
                        If Show_Mean_FBW Then
                            If Show_Period_Gain Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                        Else
                            Sheet.Rows(R).Visible = False
                        End If
                    Case "Final Body Fat" 'This value turns on and off with Final FBW
                        If Show_Final_Weights Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                    Case "Scale Weight?"
                        If Show_Days_Pregnant Then Sheet.Rows(R).Visible = False Else Sheet.Rows(R).Visible = True
                End Select
            Next R

            ' This part of the subroutine is to try to resize the spread width to adjust to just fit in the space provided
            ' for it. We aim to find the number of visible columns, set their widths equally, and show the last column if
            ' it is not in use. (The math here is a little interesting. Be sure that any change to row label width
            ' or the width of first. column always comes first. Otherwise divide by zero errors will abound.)

            Dim ColFirstEmpty As Integer = -1, SpreadWidUsed As Integer

            ' The width tally starts from the row-header width, so the free space computed below
            ' excludes the header.
            SpreadWidUsed = CInt(Sheet.RowHeader.Columns(0).Width)
            If Sheet.Columns.Count > 0 Then

                ' Columns up to the first one labelled with a single space are taken as real
                ' groups: they are unlocked, shown, and their widths added to the tally. If no
                ' column has that label, ColFirstEmpty stays -1.
                For i As Integer = 0 To Sheet.Columns.Count - 1
                    If Sheet.Columns(i).Label = " " Then
                        ColFirstEmpty = i
                        Exit For
                    End If
                    Sheet.Columns(i).Locked = False
                    Sheet.Columns(i).Visible = True
                    SpreadWidUsed = CInt(SpreadWidUsed + Sheet.Columns(i).Width)

                Next
                Try
                    ' The free width is shared among the columns from ColFirstEmpty onward. Worked
                    ' example: client width 1200, row header 150, two group columns of 200, scroll
                    ' bar 20, five columns with the first empty at 2 gives (1200 - 550 - 20) / 3 =
                    ' 210. With ColFirstEmpty at -1 the divisor is the column count plus one.
                    ColWidth = CInt((Me.ClientSize.Width - SpreadWidUsed - fpData.VerticalScrollBarWidth) / (Sheet.Columns.Count - ColFirstEmpty))
                Catch ex As Exception
                    ' If the computation throws, the row-header width is used as the fallback
                    ' column width.
                    ColWidth = CInt(Sheet.RowHeader.Columns(0).Width)
                Finally
                    ' Finally runs on both paths, so the width never drops below 100. When the
                    ' group columns already exceed the form width, the negative result becomes
                    ' 100.
                    If ColWidth < 100 Then ColWidth = 100
                End Try

                ' Only the blank filler columns are resized and locked; group columns keep their
                ' own widths.
                If ColFirstEmpty >= 0 Then
                    For i As Integer = ColFirstEmpty To Sheet.Columns.Count - 1
                        If ColWidth > 0 Then
                            Sheet.Columns(i).Width = CSng(ColWidth)
                            Sheet.Columns(i).Locked = True
                        Else
                            Sheet.Columns(i).Visible = False
                            Sheet.Columns(i).Locked = True
                        End If
                    Next
                End If
            End If

            Color_Cattle_Rows(Sheet)

            ' In condensed mode, every tagged row outside the short list below is hidden, even
            ' rows just shown by the group rules. Untagged spacer rows keep their visibility.
            If Not My.Settings.Cattle_Full_Inputs Then
                With Sheet
                    ' For the listed tags the empty Case leaves visibility as set above.
                    For r As Integer = .Rows.Count - 1 To 0 Step -1
                        If .Rows(r).Tag <> "" Then
                            Select Case .Rows(r).Tag
                                Case "Animal Type", "Number of Animals", "Milk Production (kg/day)", "Milk Production (lbs/day)",
                                  "Milk Fat", "Milk True Protein", "Mean FBW (kg)", "Mean FBW (lbs)"
                                Case Else
                                    .Rows(r).Visible = False
                            End Select
                        End If
                    Next


                    ' LastCattleRow becomes the index just before the first untagged spacer row.
                    ' For example, tags on rows 0 to 5 and a blank tag on row 6 give 5. If no
                    ' spacer comes before the last row, it becomes the row count minus 2.
                    For r As Integer = 0 To .Rows.Count - 1
                        If r < .Rows.Count - 1 Then
                            If .Rows(r).Tag = "" Then
                                '   the row is a spacer row, an empty row in the table
                                LastCattleRow = r - 1 ' set the last row that has data value and at top level
                                Exit For
                            Else
                                Continue For
                            End If
                        Else
                            LastCattleRow = r - 1
                        End If
                    Next

                    ' Code fix for changing text colors for finished spreads when row hidden --------begin ' Moved fonts here for performance change.
                    Dim NewFont As Font = New Font(fpData.Font, FontStyle.Regular)
                    ' The same regular-style font, built from fpData's font, is assigned to every
                    ' cell of the sheet, whether or not the row is hidden.
                    For j As Integer = 0 To .Columns.Count - 1
                        For i As Integer = 0 To .Rows.Count - 1

                            .Cells(i, j).Font = NewFont

                        Next i
                    Next j

                End With
            End If

        End If
    End Sub

End Class
