' Shows or hides the attribute rows of a Spread sheet, sizes its trailing blank columns, stripes
' the visible rows, and rebuilds a group's columns after the group changes. Customize_Sheet picks
' which rows to hide from the animal types found in the row tagged "Animal Type" and from two user
' settings. It calls Color_Rows last, so the striping follows the final row visibility.
' Re_Set_Up_Group recomputes one group and finds its column by its old name and location, then
' hands the column to SetUp_Group_Column or rebuilds the whole location tabs.
Imports FarPoint.Win.Spread
Partial Public Class frmSheepGoats
    Inherits System.Windows.Forms.Form

#Region "Basic Form Operations"

    ''' <summary>
    ''' Rows are matched by their Tag text, not by their position, so rows can be reordered without
    ''' changing this method. An empty sheet (zero columns) is left untouched and is not recolored.
    ''' </summary>
    Public Sub Customize_Sheet(ByVal Sheet As SheetView)
        Dim StartColumnToHide As Integer
        Dim HideVariables As Boolean
        Dim ColumnWidth As Integer
        ' Each Hide flag starts True and is cleared only by the animal types found below, so a
        ' sheet with no matching type hides every conditional row.
        Dim Show_SBW_Variables As Boolean = My.Settings.Show_SBW_Variables
        Dim Show_FBW_Variables As Boolean = My.Settings.Show_FBW_Variables
        ' HideBCS is never changed in this method, so the "BCS (1-9)" and "Target BCS (1-9)" rows
        ' are always hidden.
        Dim HideBCS As Boolean = True
        Dim HideTargetBCS As Boolean = True
        Dim HidePregnantVars As Boolean = True
        Dim HideLactatingVars As Boolean = True
        Dim HideVeal As Boolean = True
        Dim HideDryVars As Boolean = True
        Dim RowsCount As Integer = Sheet.Rows.Count
        Dim ColumnsCount As Integer = Sheet.Columns.Count
        Dim ii As Integer
        ' This flag becomes True only for a location sheet that has at least one group; otherwise
        ' lactating, dry and pregnant rows are forced visible.
        Dim HideTotals As Boolean = False
        Dim kk As Integer

        If Sheet.Columns.Count <> 0 Then

            If Sheet.Columns.Count <> 1 Then
                Dim SheetName As String
                SheetName = Sheet.Cells(0, 0).Value

                For column As Integer = 1 To Sheet.Columns.Count - 1
                    If Trim(Sheet.Cells(0, column).Value) <> "" AndAlso Sheet.Cells(0, column).Value <> SheetName Then
                        Exit For
                    End If
                Next column
            End If


            ' The last row tagged "Animal Type" wins; if no row has that tag, kk stays 0 and the
            ' animal types are read from row 0.
            For ii = 0 To Sheet.Rows.Count - 1
                If Sheet.Rows(ii).Tag = "Animal Type" Then
                    kk = ii
                End If
            Next ii

            ' The scan stops at the first blank cell, so types to the right of a gap are ignored.
            For ii = 0 To Sheet.Columns.Count - 1
                If Trim(Sheet.Cells(kk, ii).Value) = "" Then
                    Exit For
                End If
                ' Lactating clears the most flags, dry clears a subset, and growing only clears
                ' HideVeal; the flags are never set back, so one lactating column shows these rows
                ' for the whole sheet.
                Select Case CultureNeutralVal(Sheet.Cells(kk, ii).Value)
                    Case "Lactating Sheep", "Lactating Goat"
                        HideDryVars = False
                        HidePregnantVars = False
                        HideLactatingVars = False
                        HideTargetBCS = False
                    Case "Dry Sheep", "Dry Goat"
                        HideDryVars = False
                        HidePregnantVars = False
                        HideTargetBCS = False
                    Case "Growing Sheep", "Growing Goat"
                        HideVeal = False
                End Select
            Next ii

            ' Row 0 is matched against location names in Re_Set_Up_Group, and it is shown only on
            ' the "All Barns & Lots" sheet.
            If CultureNeutralVal(Sheet.SheetName) = "All Barns & Lots" Then
                Sheet.Rows(0).Visible = True
            Else
                Sheet.Rows(0).Visible = False
                ' Indexes Farm.Locations by the sheet name, so every other sheet's name must be a
                ' location key.
                If Farm.Locations(Sheet.SheetName).Cattle_Groups.Count > 0 Then
                    HideTotals = True
                End If
            End If

            ' On the combined sheet, or on a location with no groups, no per-column evidence
            ' limits the rows, so the lactating, dry and pregnant rows are shown.
            If HideTotals = False Then
                HideLactatingVars = False
                HideDryVars = False
                HidePregnantVars = False
            End If

            ' Each tag is shown or hidden by one flag or a pair of flags; tags not listed here
            ' keep their current visibility.
            For ii = 0 To Sheet.Rows.Count - 1
                Select Case Sheet.Rows(ii).Tag
                    ' These rows are only ever hidden here and never set visible, so they keep
                    ' whatever visibility they had when the flag is False.
                    Case "Actual Milk Production (kg/day)", "Actual Milk Production (lbs/day)", "Actual Milk Fat", "Actual Milk True Protein", "Actual Milk Crude Protein", "Actual Milk Lactose"
                        If HideLactatingVars Then
                            Sheet.Rows(ii).Visible = False
                        End If
                    Case "Days Pregnant"
                        If HidePregnantVars Then
                            Sheet.Rows(ii).Visible = False
                        Else
                            Sheet.Rows(ii).Visible = True
                        End If
                    Case "Calving Interval", "Lactation Number"
                        If HideTargetBCS Then
                            Sheet.Rows(ii).Visible = False
                        Else
                            Sheet.Rows(ii).Visible = True
                        End If
                    Case "Days Since Calving"
                        If HideLactatingVars Then
                            Sheet.Rows(ii).Visible = False
                        Else
                            Sheet.Rows(ii).Visible = True
                        End If
                    Case "Calf Birth Weight (kg)", "Calf Birth Weight (lbs)", "Age of First Calving (months)"
                        If HidePregnantVars Then
                            Sheet.Rows(ii).Visible = False
                        Else
                            Sheet.Rows(ii).Visible = True
                        End If
                    Case "Milk Production (kg/day)", "Milk Production (lbs/day)", "Milk Fat", "Milk True Protein", "Milk Crude Protein", "Milk Lactose"
                        If HideLactatingVars Then
                            Sheet.Rows(ii).Visible = False
                        Else
                            Sheet.Rows(ii).Visible = True
                        End If
                    ' With HideBCS fixed at True, this case always hides the row.
                    Case "BCS (1-9)"
                        If HideBCS Then
                            Sheet.Rows(ii).Visible = False
                        Else
                            Sheet.Rows(ii).Visible = True
                        End If
                    Case "BCS (1-5)"
                        If HideDryVars Then
                            Sheet.Rows(ii).Visible = False
                        Else
                            Sheet.Rows(ii).Visible = True
                        End If
                    ' Target rows need both their scale flag and HideTargetBCS to be cleared; for
                    ' example, a dry sheep clears both and shows "Target BCS (1-5)".
                    Case "Target BCS (1-9)"
                        If HideBCS Then
                            Sheet.Rows(ii).Visible = False
                        ElseIf HideTargetBCS Then
                            Sheet.Rows(ii).Visible = False
                        Else
                            Sheet.Rows(ii).Visible = True
                        End If
                    Case "Target BCS (1-5)"
                        If HideDryVars Then
                            Sheet.Rows(ii).Visible = False
                        ElseIf HideTargetBCS Then
                            Sheet.Rows(ii).Visible = False
                        Else
                            Sheet.Rows(ii).Visible = True
                        End If
                    Case "Days To Reach Target BCS"
                        If HideTargetBCS Then
                            Sheet.Rows(ii).Visible = False
                        Else
                            Sheet.Rows(ii).Visible = True
                        End If
                    ' Mean weights follow only the user settings, whatever the animal types are.
                    Case "Mean SBW (kg)", "Mean SBW (lbs)"
                        If Show_SBW_Variables Then
                            Sheet.Rows(ii).Visible = True
                        Else
                            Sheet.Rows(ii).Visible = False
                        End If
                    Case "Mean FBW (kg)", "Mean FBW (lbs)"
                        If Show_FBW_Variables Then
                            Sheet.Rows(ii).Visible = True
                        Else
                            Sheet.Rows(ii).Visible = False
                        End If
                    ' Mature and Final weights need the setting and an animal flag: Mature needs
                    ' HidePregnantVars cleared, and Final needs HideVeal cleared by a growing
                    ' animal.
                    Case "Mature SBW (kg)", "Mature SBW (lbs)"
                        If Show_SBW_Variables Then
                            If HidePregnantVars Then
                                Sheet.Rows(ii).Visible = False
                            Else
                                Sheet.Rows(ii).Visible = True
                            End If
                        Else
                            Sheet.Rows(ii).Visible = False
                        End If
                    Case "Mature FBW (kg)", "Mature FBW (lbs)"
                        If Show_FBW_Variables Then
                            If HidePregnantVars Then
                                Sheet.Rows(ii).Visible = False
                            Else
                                Sheet.Rows(ii).Visible = True
                            End If
                        Else
                            Sheet.Rows(ii).Visible = False
                        End If
                    Case "Final SBW (kg)", "Final SBW (lbs)"
                        If Show_SBW_Variables Then
                            If HideVeal Then
                                Sheet.Rows(ii).Visible = False
                            Else
                                Sheet.Rows(ii).Visible = True
                            End If
                        Else
                            Sheet.Rows(ii).Visible = False
                        End If
                    Case "Final FBW (kg)", "Final FBW (lbs)"
                        If Show_FBW_Variables Then
                            If HideVeal Then
                                Sheet.Rows(ii).Visible = False
                            Else
                                Sheet.Rows(ii).Visible = True
                            End If
                        Else
                            Sheet.Rows(ii).Visible = False
                        End If
                    Case "Final Body Fat"
                        If HideVeal Then
                            Sheet.Rows(ii).Visible = False
                        Else
                            Sheet.Rows(ii).Visible = True
                        End If
                    Case "Scale Weight?"
                        If HidePregnantVars Then
                            Sheet.Rows(ii).Visible = False
                        Else
                            Sheet.Rows(ii).Visible = True
                        End If
                End Select
            Next ii

            ' A column labelled " " marks the start of the trailing blank columns; -1 means none
            ' was found.
            StartColumnToHide = -1
            ColumnWidth = Sheet.RowHeader.Columns(0).Width
            If Sheet.Columns.Count > 0 Then
                For ii = 0 To Sheet.Columns.Count - 1
                    ' Columns before the first blank one are unlocked and shown, and their widths
                    ' are added to the row header width to get the space already used.
                    If Sheet.Columns(ii).Label = " " Then
                        StartColumnToHide = ii
                        Exit For
                    Else
                        Sheet.Columns(ii).Locked = False
                        Sheet.Columns(ii).Visible = True
                        ColumnWidth = ColumnWidth + Sheet.Columns(ii).Width
                    End If
                Next ii


                Try
                    ' Splits the remaining client width over the blank columns. For example, a
                    ' client width of 1200, 600 already used, a 20 scroll bar and 4 blank columns
                    ' give (1200-600-20)/4 = 145. If no blank column exists, the divisor is
                    ' Count+1.
                    ColumnWidth = (ClientSize.Width - ColumnWidth - fpSheepGoats.VerticalScrollBarWidth) / (Sheet.Columns.Count - StartColumnToHide)
                Catch ex As Exception
                    ColumnWidth = Sheet.RowHeader.Columns(0).Width
                Finally
                    ' Runs after either branch, so the width used below is at least 100; with 1000
                    ' instead of 1200 above, 95 becomes 100.
                    If ColumnWidth < 100 Then
                        ColumnWidth = 100
                    End If
                End Try

                ' Because of the clamp, ColumnWidth is positive here, so each blank column is
                ' resized and locked to block entry.
                If StartColumnToHide >= 0 Then
                    For ii = StartColumnToHide To Sheet.Columns.Count - 1
                        If ColumnWidth > 0 Then
                            Sheet.Columns(ii).Width = ColumnWidth
                            Sheet.Columns(ii).Locked = True
                        Else
                            Sheet.Columns(ii).Visible = False
                            Sheet.Columns(ii).Locked = True
                        End If
                    Next ii
                End If
            End If
            ' Striping comes after all visibility changes, because Color_Rows counts only visible
            ' rows.
            Color_Rows(Sheet)
        End If
    End Sub

    ''' <summary>
    ''' Hidden rows are skipped and keep their old color, so the stripes alternate on screen without
    ''' gaps.
    ''' </summary>
    Public Sub Color_Rows(ByVal Sheet As SheetView)
        Dim DataRow As Integer
        DataRow = -1
        For gg = 0 To Sheet.Rows.Count - 1
            If Sheet.Rows(gg).Visible = True Then
                DataRow = DataRow + 1
                ' The first visible row gets OddRowColor; for example, if rows 0, 2 and 3 are
                ' visible, they get Odd, Even, Odd.
                If DataRow Mod 2 = 0 Then
                    Sheet.Rows(gg).BackColor = My.Settings.OddRowColor
                Else
                    Sheet.Rows(gg).BackColor = My.Settings.EvenRowColor
                End If
            End If
        Next gg
    End Sub

    ''' <summary>
    ''' An empty newGroupName or newLocationName means that name is unchanged. The sheet columns
    ''' still carry the old names, so they are searched with GroupName and LocationName.
    ''' </summary>
    Public Sub Re_Set_Up_Group(ByVal LocationName As String, ByVal GroupName As String, Optional ByVal newGroupName As String = "", Optional ByVal newLocationName As String = "")
        Dim ColumnNumber As Integer
        Dim cgIndex As Integer
        ColumnNumber = -1
        Dim GroupNameString As String
        ' The new names are used for the Farm lookup and passed to SetUp_Group_Column, while the
        ' old names locate the column.
        If newGroupName = "" Then
            GroupNameString = GroupName
        Else
            GroupNameString = newGroupName
        End If

        Dim LocationNameString As String
        If newLocationName = "" Then
            LocationNameString = LocationName
        Else
            LocationNameString = newLocationName
        End If

        ' Recomputes the group's targets before any column is redrawn, so the column shows the
        ' updated values; this throws if the new location or group key does not exist.
        Farm.Locations(LocationNameString).Cattle(GroupNameString).TargetWeightsAndGain()
        With fpSheepGoats.Sheets(0)
            ' A column matches only when both the header label and the row 0 location match, since
            ' groups in different locations can share a name.
            For kk = 0 To .Columns.Count - 1
                If .ColumnHeader.Columns(kk).Label = GroupName And .Cells(0, kk).Value = LocationName Then
                    ColumnNumber = kk
                    Exit For
                End If
            Next kk
        End With
        If ColumnNumber >= 0 Then
            SetUp_Group_Column(fpSheepGoats.Sheets(0), ColumnNumber, LocationNameString, GroupNameString)
        End If

        ' When the location is unchanged, only the group's column on its own location sheet needs
        ' refreshing.
        If newLocationName = "" Then
            ' With one sheet, or no sheet named LocationName, cgIndex stays 0 and sheet 0 is
            ' searched again.
            If fpSheepGoats.Sheets.Count > 1 Then
                For i = 0 To fpSheepGoats.Sheets.Count - 1
                    If fpSheepGoats.Sheets(i).SheetName = LocationName Then
                        cgIndex = i
                        Exit For
                    End If
                Next i
            End If
            ' Resets the result so a miss on this sheet does not reuse the column found on sheet
            ' 0.
            ColumnNumber = -1
            With fpSheepGoats.Sheets(cgIndex)
                For kk = 0 To .Columns.Count - 1
                    If .ColumnHeader.Columns(kk).Label = GroupName And .Cells(0, kk).Value = LocationName Then
                        ColumnNumber = kk
                        Exit For
                    End If
                Next kk
            End With
            If ColumnNumber >= 0 Then
                ' LocationName is passed here because newLocationName is empty in this branch, so
                ' the old and new locations are the same.
                SetUp_Group_Column(fpSheepGoats.Sheets(cgIndex), ColumnNumber, LocationName, GroupNameString)
            End If
        Else
            ' A moved group leaves one location tab and joins another, so both tabs are rebuilt
            ' instead of a single column being patched.
            Re_Set_Up_Location_Tab(LocationName, False)
            Re_Set_Up_Location_Tab(newLocationName, False)
        End If
    End Sub

#End Region

End Class
