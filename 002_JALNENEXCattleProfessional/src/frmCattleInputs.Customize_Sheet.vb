' Adjusts a FarPoint Spread cattle inputs sheet so that it shows only the input rows needed by the
' animal groups in its columns, then sizes and locks its columns and can trim it to a short set of
' inputs. Customize_Sheet first finds tagged rows and reads each column's animal type, breed type,
' breeding system and gain method. Each value found clears some local flags, and the row pass
' hides every row whose flag is still True. It then gives the trailing columns a share of the
' form's spare width and calls Color_Rows. When the full-inputs setting is off, it hides most
' tagged rows, sets the form field LastRow and resets cell fonts.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmCattleInputs
    Inherits System.Windows.Forms.Form

#Region "Dynamic Form Code or Inputs Sheet"

    ''' <summary>
    ''' Rows are found only by their Tag text and columns are read left to right until the first
    ''' blank cell, so the sheet must carry those tags and have no gaps between filled columns.
    ''' Visibility is set directly on the rows and columns of the sheet passed in, and a sheet with
    ''' no columns is left unchanged.
    ''' </summary>
    Public Sub Customize_Sheet(ByVal Sheet As SheetView)

        'Determine whether animals are listed as dairy or beef or both

        Dim ShowSBwt As Boolean = My.Settings.Show_SBW_Variables
        Dim ShowFBwt As Boolean = My.Settings.Show_FBW_Variables

        Dim intColCount As Integer
        Dim intRowCount As Integer

        ' Reversed logic: this stays True, and so keeps the actual-milk rows hidden, until some
        ' column's IOFC cell equals the resource string for "Use Actual Milk".
        Dim booUseActualMilk As Boolean = True

        ' Each boo_Shows_ flag means "no column needs these rows". It starts True and is set False
        ' when a matching column is found, and a row is hidden while its flag is True.
        Dim boo_Shows_Beef As Boolean = True
        Dim boo_Shows_Dairy As Boolean = True
        Dim boo_Shows_Calves As Boolean = True
        Dim boo_Shows_Cows As Boolean = True
        Dim boo_Shows_HeifersBulls As Boolean = True
        Dim boo_Shows_FinishGroups As Boolean = True
        Dim boo_Shows_Lactate As Boolean = True
        Dim boo_Shows_Manage As Boolean = True

        ' Same inverted sense as the flags above, keyed on the "How To Compute Gain?" row: True
        ' means no column uses that gain method.
        Dim boo_UseTargetSWG As Boolean = True
        Dim boo_UseInputADG As Boolean = True
        Dim boo_UsePeriod As Boolean = True


        Dim Landsc_Col As Integer
        Dim Landsc_Row As Integer

        Dim intColStart As Integer
        Dim intAniStart As Integer
        Dim intBreedTypeStart As Integer
        Dim intBreedSystemStart As Integer
        Dim intHowToComputeGainStart As Integer

        intRowCount = Sheet.Rows.Count
        intColCount = Sheet.Columns.Count

        Dim need_loc_heading As Boolean = False

        ' Everything below runs only when the sheet has at least one column.
        If Sheet.Columns.Count <> 0 Then

            If Sheet.Columns.Count <> 1 Then
                Landsc_Col = 0
                Dim ColLabel As String = Sheet.Cells(0, 0).Value
                For i = 1 To Sheet.Columns.Count - 1
                    If Trim(Sheet.Cells(0, i).Value) <> "" Then
                        If Sheet.Cells(0, i).Value <> ColLabel Then
                            Landsc_Col = i
                            Exit For
                        End If
                    End If
                Next 'i
            End If

            ' Finds the row index for each tag. If a tag occurs twice the later row wins, and if a
            ' tag is missing its index stays 0, so the column loops below would read row 0.
            For i = 0 To Sheet.Rows.Count - 1
                If Sheet.Rows(i).Tag = "Animal Type" Then
                    intAniStart = i
                End If
                If Sheet.Rows(i).Tag = "IOFC Calculation" Then
                    Landsc_Row = i
                End If

                If Sheet.Rows(i).Tag = "Breed Type" Then
                    intBreedTypeStart = i
                End If

                If Sheet.Rows(i).Tag = "Breeding System" Then
                    intBreedSystemStart = i
                End If

                If Sheet.Rows(i).Tag = "How To Compute Gain?" Then
                    intHowToComputeGainStart = i
                End If

            Next 'i

            ' ***** Determine colums ***** **********

            For i = 0 To Sheet.Columns.Count - 1
                ' A blank animal-type cell marks the end of the filled columns, so later columns
                ' are never examined.
                If Trim(Sheet.Cells(intAniStart, i).Value) = "" Then
                    Exit For
                End If
                ' Values pass through CultureNeutralVal before being compared with English labels.
                ' For example, a "Dry Cow" column clears the calves and management flags, which
                ' later shows Days Pregnant, Calving Interval, Lactation Number and the calf birth
                ' weight rows.
                Select Case CultureNeutralVal(Sheet.Cells(intAniStart, i).Value)
                    Case "Lactating Dairy Cow"
                        boo_Shows_Dairy = False
                        boo_Shows_Calves = False
                        boo_Shows_Lactate = False
                        boo_Shows_Manage = False
                    Case "Lactating Beef Cow"
                        boo_Shows_Beef = False
                        boo_Shows_Calves = False
                        boo_Shows_Lactate = False
                        boo_Shows_Manage = False
                    Case "Dry Cow"
                        boo_Shows_Calves = False
                        boo_Shows_Manage = False
                    Case "Replacement Heifer"
                        boo_Shows_Calves = False
                    Case "Growing/Finishing"
                        boo_Shows_FinishGroups = False
                    Case "Dual Purpose"
                        boo_Shows_Calves = False
                        boo_Shows_Lactate = False
                        boo_Shows_Manage = False
                End Select
                ' This cell is compared with the resource string directly rather than through
                ' CultureNeutralVal, so it has to match the text exactly as stored in the cell.
                If CStr(Sheet.Cells(Landsc_Row, i).Value) = RM.GetString("Use Actual Milk") Then
                    booUseActualMilk = False
                End If
            Next 'i

            ' Breed type decides which body condition scale appears: a Dairy column shows the 1-5
            ' BCS rows and a Beef column shows the 1-9 BCS rows. A sheet with both shows both.
            For i = 0 To Sheet.Columns.Count - 1
                If Trim(Sheet.Cells(intBreedTypeStart, i).Value) = "" Then
                    Exit For
                End If
                Select Case CultureNeutralVal(Sheet.Cells(intBreedTypeStart, i).Value)
                    Case "Dairy"
                        boo_Shows_Dairy = False
                    Case "Beef"
                        boo_Shows_Beef = False
                End Select
            Next 'i

            ' A 3-Way Cross column shows both the Secondary and Tertiary Breed rows, and a 2-Way
            ' Cross shows only Secondary Breed.
            For i = 0 To Sheet.Columns.Count - 1
                If Trim(Sheet.Cells(intBreedSystemStart, i).Value) = "" Then
                    Exit For
                End If
                Select Case CultureNeutralVal(Sheet.Cells(intBreedSystemStart, i).Value)
                    Case "3-Way Cross"
                        boo_Shows_Cows = False
                        boo_Shows_HeifersBulls = False
                    Case "2-Way Cross"
                        boo_Shows_HeifersBulls = False
                End Select
            Next 'i

            ' Each gain method a column uses clears its flag. Later, the mean weight rows appear
            ' if any column uses Target SWG or Inputted ADG, and the period rows appear if any
            ' column uses Period In/Out.
            For i = 0 To Sheet.Columns.Count - 1
                If Trim(Sheet.Cells(intHowToComputeGainStart, i).Value) = "" Then
                    Exit For
                End If
                Select Case CultureNeutralVal(Sheet.Cells(intHowToComputeGainStart, i).Value)
                    Case "Use Target SWG"
                        boo_UseTargetSWG = False
                    Case "Use Inputted ADG"
                        boo_UseInputADG = False
                    Case "Use Period In/Out"
                        boo_UsePeriod = False
                End Select
            Next 'i

            ' Row 0 is shown only on the "All Barns & Lots" sheet. For any other sheet,
            ' need_loc_heading becomes True only when Farm has a location with that sheet name
            ' holding at least one cattle group.
            If CultureNeutralVal(Sheet.SheetName) = "All Barns & Lots" Then
                Sheet.Rows(0).Visible = True
            Else
                Sheet.Rows(0).Visible = False
                If Farm.Location_Exists(Sheet.SheetName) Then
                    If Farm.Locations(Sheet.SheetName).Cattle_Groups.Count > 0 Then need_loc_heading = True
                End If
            End If
            ' On the "All Barns & Lots" sheet, or a location sheet with no cattle groups, the
            ' lactation, dairy and calves flags are forced back to True. This hides their rows
            ' even if a column asked for them.
            If need_loc_heading = False Then
                boo_Shows_Lactate = False
                boo_Shows_Dairy = False
                boo_Shows_Calves = False
            End If

            ' Now do rows

            For i = 0 To Sheet.Rows.Count - 1
                ' Rows whose tag matches no Case keep their current visibility. Each Case below
                ' sets Visible both ways, so calling the method again on the same sheet recomputes
                ' the result from the current cell values.
                Select Case Sheet.Rows(i).Tag
                    Case "IOFC Calculation"
                        If boo_Shows_Lactate = True Then
                            Sheet.Rows(i).Visible = False
                        Else
                            Sheet.Rows(i).Visible = True
                        End If
                    ' The actual-milk rows need two conditions: some column must be lactating, and
                    ' some column must have chosen "Use Actual Milk" in its IOFC cell.
                    Case "Actual Milk Production (kg/day)",
                        "Actual Milk Production (lbs/day)",
                        "Actual Milk Fat",
                        "Actual Milk True Protein",
                        "Actual Milk Crude Protein",
                        "Actual Milk Lactose"
                        If boo_Shows_Lactate = True Then
                            Sheet.Rows(i).Visible = False
                        ElseIf booUseActualMilk = True Then
                            Sheet.Rows(i).Visible = False
                        Else
                            Sheet.Rows(i).Visible = True
                        End If
                    Case "Days Pregnant"
                        If boo_Shows_Calves = True Then
                            Sheet.Rows(i).Visible = False
                        Else
                            Sheet.Rows(i).Visible = True
                        End If
                    Case "Calving Interval", "Lactation Number"
                        If boo_Shows_Manage = True Then
                            Sheet.Rows(i).Visible = False
                        Else
                            Sheet.Rows(i).Visible = True
                        End If
                    Case "Days Since Calving"
                        If boo_Shows_Lactate = True Then
                            Sheet.Rows(i).Visible = False
                        Else
                            Sheet.Rows(i).Visible = True
                        End If
                    Case "Calf Birth Weight (kg)",
                        "Calf Birth Weight (lbs)",
                        "Age of First Calving (months)"
                        If boo_Shows_Calves = True Then
                            Sheet.Rows(i).Visible = False
                        Else
                            Sheet.Rows(i).Visible = True
                        End If
                    Case "Milk Production (kg/day)",
                        "Milk Production (lbs/day)",
                        "Milk Fat",
                        "Milk True Protein",
                        "Milk Crude Protein",
                        "Milk Lactose"
                        If boo_Shows_Lactate = True Then
                            Sheet.Rows(i).Visible = False
                        Else
                            Sheet.Rows(i).Visible = True
                        End If
                    ' Beef and dairy scales are separate rows. With one beef column and one dairy
                    ' column, both the 1-9 and the 1-5 rows are visible.
                    Case "BCS (1-9)"
                        If boo_Shows_Beef = True Then
                            Sheet.Rows(i).Visible = False
                        Else
                            Sheet.Rows(i).Visible = True
                        End If
                    Case "BCS (1-5)"
                        If boo_Shows_Dairy = True Then
                            Sheet.Rows(i).Visible = False
                        Else
                            Sheet.Rows(i).Visible = True
                        End If
                    ' Target BCS rows need both the breed flag and the management flag cleared.
                    ' For example, a beef "Lactating Beef Cow" column shows Target BCS (1-9),
                    ' while a beef "Dry Cow" column with no lactating column also shows it,
                    ' because Dry Cow clears the management flag too.
                    Case "Target BCS (1-9)"
                        If boo_Shows_Beef = True Then
                            Sheet.Rows(i).Visible = False
                        ElseIf boo_Shows_Manage = True Then
                            Sheet.Rows(i).Visible = False
                        Else
                            Sheet.Rows(i).Visible = True
                        End If
                    Case "Target BCS (1-5)"
                        If boo_Shows_Dairy = True Then
                            Sheet.Rows(i).Visible = False
                        ElseIf boo_Shows_Manage = True Then
                            Sheet.Rows(i).Visible = False
                        Else
                            Sheet.Rows(i).Visible = True
                        End If
                    Case "Days To Reach Target BCS"
                        If boo_Shows_Manage = True Then
                            Sheet.Rows(i).Visible = False
                        Else
                            Sheet.Rows(i).Visible = True
                        End If
                    Case "Secondary Breed"
                        If boo_Shows_HeifersBulls = True Then
                            Sheet.Rows(i).Visible = False
                        Else
                            Sheet.Rows(i).Visible = True
                        End If

                    Case "Tertiary Breed"
                        If boo_Shows_Cows = True Then
                            Sheet.Rows(i).Visible = False
                        Else
                            Sheet.Rows(i).Visible = True
                        End If

                    ' With the setting on, mean weight rows are hidden only when no column uses
                    ' Target SWG and no column uses Inputted ADG. A sheet whose only columns use
                    ' Period In/Out therefore hides them.
                    Case "Mean SBW (kg)",
                        "Mean SBW (lbs)"
                        If ShowSBwt = True Then
                            If boo_UseTargetSWG = True And boo_UseInputADG = True Then
                                Sheet.Rows(i).Visible = False
                            Else
                                Sheet.Rows(i).Visible = True
                            End If
                        Else
                            Sheet.Rows(i).Visible = False
                        End If
                    Case "Mean FBW (kg)",
                        "Mean FBW (lbs)"
                        If ShowFBwt = True Then
                            If boo_UseTargetSWG = True And boo_UseInputADG = True Then
                                Sheet.Rows(i).Visible = False
                            Else
                                Sheet.Rows(i).Visible = True
                            End If
                        Else
                            Sheet.Rows(i).Visible = False
                        End If
                    ' Mature weights follow the calves flag, and final weights and Final Body Fat
                    ' follow the Growing/Finishing flag, each under its SBW or FBW master switch.
                    Case "Mature SBW (kg)",
                        "Mature SBW (lbs)"
                        If ShowSBwt = True Then
                            If boo_Shows_Calves = True Then
                                Sheet.Rows(i).Visible = False
                            Else
                                Sheet.Rows(i).Visible = True
                            End If
                        Else
                            Sheet.Rows(i).Visible = False
                        End If
                    Case "Mature FBW (kg)",
                        "Mature FBW (lbs)"
                        If ShowFBwt = True Then
                            If boo_Shows_Calves = True Then
                                Sheet.Rows(i).Visible = False
                            Else
                                Sheet.Rows(i).Visible = True
                            End If
                        Else
                            Sheet.Rows(i).Visible = False
                        End If
                    Case "Final SBW (kg)",
                        "Final SBW (lbs)"
                        If ShowSBwt = True Then
                            If boo_Shows_FinishGroups = True Then
                                Sheet.Rows(i).Visible = False
                            Else
                                Sheet.Rows(i).Visible = True
                            End If
                        Else
                            Sheet.Rows(i).Visible = False
                        End If
                    Case "Final FBW (kg)",
                        "Final FBW (lbs)"
                        If ShowFBwt = True Then
                            If boo_Shows_FinishGroups = True Then
                                Sheet.Rows(i).Visible = False
                            Else
                                Sheet.Rows(i).Visible = True
                            End If
                        Else
                            Sheet.Rows(i).Visible = False
                        End If
                    Case "Days In Period"
                        If boo_UsePeriod = True Then
                            Sheet.Rows(i).Visible = False
                        Else
                            Sheet.Rows(i).Visible = True
                        End If
                    ' Period date rows need the period-dates setting in addition to some column
                    ' using Period In/Out.
                    Case "PeriodDate_Start", "PeriodDate_End"
                        If My.Settings.CattleInputs_Show_Period_Dates Then
                            If boo_UsePeriod = True Then
                                Sheet.Rows(i).Visible = False
                            Else
                                Sheet.Rows(i).Visible = True
                            End If
                        Else
                            Sheet.Rows(i).Visible = False
                        End If

                    ' Period-in and period-out weights need both the matching weight setting and a
                    ' Period In/Out column.
                    Case "Period-In SBW (kg)",
                        "Period-In SBW (lbs)",
                        "Period-Out SBW (kg)",
                        "Period-Out SBW (lbs)"
                        If ShowSBwt = True Then
                            If boo_UsePeriod = True Then
                                Sheet.Rows(i).Visible = False
                            Else
                                Sheet.Rows(i).Visible = True
                            End If
                        Else
                            Sheet.Rows(i).Visible = False
                        End If
                    Case "Period-In FBW (kg)",
                        "Period-In FBW (lbs)",
                        "Period-Out FBW (kg)",
                        "Period-Out FBW (lbs)"
                        If ShowFBwt = True Then
                            If boo_UsePeriod = True Then
                                Sheet.Rows(i).Visible = False
                            Else
                                Sheet.Rows(i).Visible = True
                            End If
                        Else
                            Sheet.Rows(i).Visible = False
                        End If
                    Case "Final Body Fat"
                        If boo_Shows_FinishGroups = True Then
                            Sheet.Rows(i).Visible = False
                        Else
                            Sheet.Rows(i).Visible = True
                        End If

                    Case "Scale Weight?"
                        If boo_Shows_Calves = True Then
                            Sheet.Rows(i).Visible = False
                        Else
                            Sheet.Rows(i).Visible = True
                        End If
                End Select
            Next 'i

            ' ****************** COLUMN DEFINITIONS *******************
            ' *********************************************************
            Dim Stop_Col As Integer
            Dim Screen_Width As Integer
            Dim Col_Width As Integer

            Stop_Col = -1

            ' The starting width is the row header width; each column before the first column
            ' labelled with a single space is added to it below.
            Screen_Width = Sheet.RowHeader.Columns(0).Width

            If Sheet.Columns.Count > 0 Then

                ' Columns before that marker are unlocked and shown. When no column carries the
                ' marker, Stop_Col stays -1, every column is unlocked and no column width is
                ' changed.
                For i = 0 To Sheet.Columns.Count - 1
                    If Sheet.Columns(i).Label = " " Then
                        Stop_Col = i
                        Exit For
                    End If
                    Sheet.Columns(i).Locked = False
                    Sheet.Columns(i).Visible = True
                    Screen_Width = Screen_Width + Sheet.Columns(i).Width
                Next 'i
                Try
                    ' The form's spare client width, after the scroll bar, is split evenly over
                    ' the columns from Stop_Col to the end. Example: client width 1200, row header
                    ' 150, columns 0 and 1 of 200 each, marker at column 2 of 5 columns, scroll
                    ' bar 20. Screen_Width is 550, and (1200 - 550 - 20) / 3 = 210.
                    Col_Width = (ClientSize.Width - Screen_Width - fpCattleInputs.VerticalScrollBarWidth) / (Sheet.Columns.Count - Stop_Col)

                Catch ex As Exception
                    ' If the width calculation throws, the row header width is used instead.
                    Col_Width = Sheet.RowHeader.Columns(0).Width

                Finally
                    ' The width never goes below 100, even when the filled columns already take up
                    ' the whole form.
                    If Col_Width < 100 Then Col_Width = 100
                End Try

                ' The columns from the marker on get the computed width and are locked, so only
                ' the columns before the marker stay editable.
                If Stop_Col >= 0 Then
                    For i = Stop_Col To Sheet.Columns.Count - 1
                        If Col_Width > 0 Then
                            Sheet.Columns(i).Width = Col_Width
                            Sheet.Columns(i).Locked = True
                        Else
                            Sheet.Columns(i).Visible = False
                            Sheet.Columns(i).Locked = True
                        End If
                    Next 'i
                End If
            End If

            ' Color_Rows runs after visibility and column setup and before the short-inputs
            ' trimming below.
            Color_Rows(Sheet)

            ' Short-inputs mode only hides rows and never shows any. Kept rows such as Mean FBW
            ' stay hidden if the earlier pass hid them, and rows with a blank tag are left as they
            ' are.
            If My.Settings.Cattle_Full_Inputs = False Then

                With Sheet
                    For i = .Rows.Count - 1 To 0 Step -1
                        ' The nested tests form a keep list: Animal Type, Number of Animals, the
                        ' milk production, fat, true protein and lactose rows (both the planned
                        ' and actual forms), and Mean FBW. Any other tagged row, crude protein
                        ' included, is hidden.
                        If .Rows(i).Tag <> "" Then
                            If .Rows(i).Tag <> "Animal Type" Then
                                If .Rows(i).Tag <> "Number of Animals" Then
                                    'copy those I want to keep


                                    If .Rows(i).Tag <> "Milk Production (kg/day)" Then
                                        If .Rows(i).Tag <> "Milk Production (lbs/day)" Then
                                            If .Rows(i).Tag <> "Milk Fat" Then
                                                If .Rows(i).Tag <> "Milk True Protein" Then
                                                    If .Rows(i).Tag <> "Milk Lactose" Then

                                                        If .Rows(i).Tag <> "Actual Milk Production (kg/day)" Then
                                                            If .Rows(i).Tag <> "Actual Milk Production (lbs/day)" Then
                                                                If .Rows(i).Tag <> "Actual Milk Fat" Then
                                                                    If .Rows(i).Tag <> "Actual Milk True Protein" Then
                                                                        If .Rows(i).Tag <> "Actual Milk Lactose" Then
                                                                            If .Rows(i).Tag <> "Mean FBW (kg)" Then
                                                                                If .Rows(i).Tag <> "Mean FBW (lbs)" Then
                                                                                    .Rows(i).Visible = False
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If


                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next

                    ' LastRow is a field of the form, not a local, and gets the index of the row
                    ' just before the first row with a blank tag. For example, with tags on rows 0
                    ' to 6 and row 7 blank, LastRow becomes 6.
                    For i = 0 To .Rows.Count - 1
                        If i < .Rows.Count - 1 Then
                            If .Rows(i).Tag = "" Then
                                LastRow = i - 1
                                Exit For
                            End If
                        Else
                            LastRow = i - 1
                        End If
                    Next


                    ' One regular-style Font based on the Spread control's font is created and
                    ' given to every cell of the sheet, hidden rows included.
                    Dim cellFont = New System.Drawing.Font(fpCattleInputs.Font, System.Drawing.FontStyle.Regular)
                    For i = 0 To .Columns.Count - 1
                        For j = 0 To .Rows.Count - 1
                            .Cells(j, i).Font = cellFont
                        Next
                    Next

                End With

            End If

        End If

    End Sub
#End Region

End Class
