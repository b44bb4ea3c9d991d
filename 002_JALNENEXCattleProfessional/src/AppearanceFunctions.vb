Option Strict On
Option Explicit On
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win
Imports System.Drawing
''' <summary>
''' Sizing helpers for FarPoint grids. Widths are in pixels, and the space available is taken as the
''' control size less a 3D border on each side.
''' </summary>
Module AppearanceFunctions

    ''' <summary>Extends the given column in a spread object to fit the available width and rezices all row headers such that they fill the entire width of the screen</summary>
    ''' <param name="Sprd">A given FarPoint spread object to work with</param>
    ''' <param name="ColNum">The column number to be extended. Indexing starts from 0. Default value is 999 (very high so optional but please keep high or use NM_LastCol enumeration instead to be more explicit).</param>
    ''' <param name="SheetNum">If supplied default sheet assumed is the first sheet in the spread</param>
    ''' <param name="KeepBiggerWidth">If set to true (default is false), the column will only be extended if the new width is bigger than the previous width.</param>
    ''' <remarks>This method assumes that the width of all visible rows from 1 onwards have been set. If not then the header row will be extended to fill the spreadsheet width.</remarks>
    Public Sub ExtendColumn(ByRef Sprd As FarPoint.Win.Spread.FpSpread, Optional ByVal ColNum As Integer = 999, Optional ByVal SheetNum As Integer = 0, Optional KeepBiggerWidth As Boolean = False)
        'Vars
        Dim C As Integer, R As Integer, ColOfInterest As Integer, W As Integer, Wold As Integer
        Dim ctrl As Object, sbc As FpVerticalScrollBar
        With Sprd.Sheets(SheetNum)

            ' Determine a valid column to extend
            C = .Columns.Count
            ' A negative column number is kept as it stands and sends the code to the row header
            ' branch below.
            If ColNum < 0 Then
                ColOfInterest = ColNum
            ElseIf ColNum > C - 1 Then
                ' Extend the last visible column in Sprd
                For R = C - 1 To 0 Step -1
                    If .Columns(R).Visible = True Then
                        ColOfInterest = R
                        Exit For
                    End If
                Next R
            Else
                ColOfInterest = ColNum
            End If

            ' Setup for rescaling if required
            Wold = -1
            W = -1
            ' The old width is captured before anything changes so it can be compared with the new
            ' one. Otherwise it stays at -1, which any width beats.
            If KeepBiggerWidth Then Wold = CInt(.Columns(ColOfInterest).Width)

            ' Determine width of the screen to fill and adjust for row headers
            W = Sprd.Width - 2 * SystemInformation.Border3DSize.Width
            ' Row header widths are only deducted when a real column is to be extended. The loop
            ' checks the header's visibility and each header column's.
            If ColOfInterest >= 0 Then
                If .RowHeader.ColumnCount > 0 Then
                    For R = 0 To .RowHeader.ColumnCount - 1
                        If .RowHeader.Visible AndAlso .RowHeader.Columns(R).Visible Then
                            W = W - CInt(.RowHeader.Columns(R).Width)
                        End If
                    Next R
                End If
            End If

            ' Adjust for other visible columns apart from ColOfInterest
            If C >= 1 Then
                For R = 0 To C - 1
                    ' Every other visible column keeps its width, so the chosen column takes
                    ' whatever remains.
                    If .Columns(R).Visible And Not (R = ColOfInterest) Then
                        W = W - CInt(.Columns(R).Width)
                    End If
                Next R
            End If

            ' Determine the whether a vertical scroll bar is visible
            For Each ctrl In Sprd.Controls
                ' Only the first vertical scroll bar child is used. A width of zero or less counts
                ' as hidden.
                If TypeOf ctrl Is FarPoint.Win.Spread.FpVerticalScrollBar Then
                    sbc = New FarPoint.Win.Spread.FpVerticalScrollBar
                    sbc = DirectCast(ctrl, FarPoint.Win.Spread.FpVerticalScrollBar)
                    If sbc.Width <= 0 Then
                        Exit For
                    Else
                        W -= sbc.Width
                        Exit For
                    End If
                End If
            Next
            ' Clamped so the later comparisons never see a negative width.
            If W < 0 Then W = 0

            ' Adjust ColOfInterest
            If ColOfInterest >= 0 Then
                If Sprd.Sheets(SheetNum).Columns.Count > 0 Then
                    ' The column is never set below its preferred width, even when that pushes the
                    ' total past the visible area.
                    If W >= .Columns(ColOfInterest).GetPreferredWidth Then
                        If Not KeepBiggerWidth Then
                            .Columns(ColOfInterest).Width = W
                        ElseIf W > Wold Then
                            .Columns(ColOfInterest).Width = W
                        Else
                            ' With KeepBiggerWidth, a width that would not grow leaves the column
                            ' untouched and skips the 4-pixel trim below.
                            Exit Sub
                        End If
                    Else
                        If Not KeepBiggerWidth Then
                            .Columns(ColOfInterest).Width = .Columns(ColOfInterest).GetPreferredWidth
                        ElseIf .Columns(ColOfInterest).GetPreferredWidth > Wold Then
                            .Columns(ColOfInterest).Width = .Columns(ColOfInterest).GetPreferredWidth
                        Else
                            Exit Sub
                        End If
                    End If
                    ' Both branches trim 4 pixels, so the column always ends 4 pixels short of the
                    ' computed fill. For example, W = 300 gives 296.
                    If .Columns.Count > 2 Then .Columns(ColOfInterest).Width -= 4 Else .Columns(ColOfInterest).Width -= 4
                End If
            Else
                ' Extend the row header if no column was found

                ' Resize the row headers
                If W >= .RowHeader.Columns(0).GetPreferredWidth Then
                    ' In this branch the row header widths were never deducted from W, so row
                    ' header column 0 takes the whole remaining width.
                    .RowHeader.Columns(0).Width = W
                Else
                    .RowHeader.Columns(0).Width = .RowHeader.Columns(0).GetPreferredWidth
                End If
                If .Columns.Count > 2 Then .Columns(0).Width -= 4 Else .Columns(0).Width -= 4
            End If

        End With

    End Sub

    ''' <summary>Extends a column with the given sheet name. If the sheet name is invalid an error will result so be careful. Calls overloaded function and assumes sheet number is 0</summary>
    ''' <param name="Sprd">The Spread in which to extend</param>
    ''' <param name="SheetName">The sheet name. If invalid, an error will be thrown</param>
    ''' <param name="ColNum">The column to extend. Default is 999 which is a high value.</param>
    ''' <remarks></remarks>
    Public Sub ExtendColumn(ByRef Sprd As FarPoint.Win.Spread.FpSpread, ByVal SheetName As String, Optional ByVal ColNum As Integer = 999)
        'Vars
        Dim C As Integer, R As Integer, ColOfInterest As Integer, W As Integer
        Dim ctrl As Object, sbc As FpVerticalScrollBar
        ' Same steps as the numbered-sheet overload but without KeepBiggerWidth, so the column is
        ' always set and trimmed.
        With Sprd.Sheets(SheetName)

            ' Determine a valid column to extend
            C = .Columns.Count
            If ColNum < 0 Then
                ColOfInterest = ColNum
            ElseIf ColNum > C - 1 Then
                ' Extend the last visible column in Sprd
                For R = C - 1 To 0 Step -1
                    If .Columns(R).Visible = True Then
                        ColOfInterest = R
                        Exit For
                    End If
                Next R
            Else
                ColOfInterest = ColNum
            End If

            ' Determine whether to resize row headers
            W = Sprd.Width - 2 * SystemInformation.Border3DSize.Width
            If ColOfInterest >= 0 Then
                If .RowHeader.ColumnCount > 0 Then
                    For R = 0 To .RowHeader.ColumnCount - 1
                        If .RowHeader.Visible Then
                            W = W - CInt(.RowHeader.Columns(R).Width)
                        End If
                    Next R
                End If
            End If

            ' Adjust for other visible columns
            If C > 1 Then
                For R = 0 To C - 1
                    If .Columns(R).Visible And Not (R = ColOfInterest) Then
                        W = W - CInt(.Columns(R).Width)
                    End If
                Next R
            End If

            ' Determine the whether a vertical scroll bar is visible
            For Each ctrl In Sprd.Controls
                If TypeOf ctrl Is FarPoint.Win.Spread.FpVerticalScrollBar Then
                    sbc = New FarPoint.Win.Spread.FpVerticalScrollBar
                    sbc = DirectCast(ctrl, FarPoint.Win.Spread.FpVerticalScrollBar)
                    If sbc.Width <= 0 Then
                        Exit For
                    Else
                        W -= sbc.Width
                        Exit For
                    End If
                End If
            Next
            If W < 0 Then W = 0

            ' Adjust ColOfInterest
            If ColOfInterest >= 0 Then
                If Sprd.Sheets(SheetName).Columns.Count > 0 Then
                    If W >= .Columns(ColOfInterest).GetPreferredWidth Then
                        .Columns(ColOfInterest).Width = W
                    Else
                        .Columns(ColOfInterest).Width = .Columns(ColOfInterest).GetPreferredWidth
                    End If
                    .Columns(ColOfInterest).Width -= 4
                End If
            Else
                ' Extend the row header if no column was found

                ' Resize the row headers
                If W >= .Columns(ColOfInterest).GetPreferredWidth Then
                    .RowHeader.Columns(0).Width = W
                Else
                    .RowHeader.Columns(0).Width = .RowHeader.Columns(0).GetPreferredWidth
                End If
                .Columns(0).Width -= 4
            End If

        End With

    End Sub

    ''' <summary>Extends all columns in a spread to fit the given screen width, and resizes all row headers. NOTE: must take account of scroll bars and row headers
    ''' where necessary, else screen may not fill to screen width (so ALWAYS better to add row headers and resizes before this sub is called)</summary>
    ''' <param name="Sprd">The spread which to extend</param>
    ''' <param name="SheetNum">If not given sheet number ASSUMED to be 0</param>
    ''' <param name="ColsToIgnore">If given, the columns not to be extended. If not given, columns to be extended ASSUMED to be all visible columns.<c>List(Of Integer)</c></param>
    ''' <param name="ResizeRowHeaders">Boolean value flag to indicate whether to resize the row headers or leave default widths.</param>
    ''' <remarks></remarks>
    Public Sub ExtendAllColumns(ByRef Sprd As FarPoint.Win.Spread.FpSpread, Optional ByVal SheetNum As Integer = 0, Optional ByVal ColsToIgnore As List(Of Integer) = Nothing, Optional ByVal ResizeRowHeaders As Boolean = True, Optional ByVal CanReduceColWidth As Boolean = True)

        ' Vars
        Dim C As Integer = Sprd.Sheets(SheetNum).Columns.Count, R As Integer, W As Integer, NumberOfColsToExtend As Integer = 0
        Dim M As Integer

        ' Determine the screen width
        W = Sprd.Width - 2 * SystemInformation.Border3DSize.Width

        ' Adjust for row header columns if visible
        If Sprd.Sheets(SheetNum).RowHeader.Visible Then
            If Sprd.Sheets(SheetNum).RowHeader.ColumnCount > 0 Then
                For R = 0 To Sprd.Sheets(SheetNum).RowHeader.ColumnCount - 1
                    If Sprd.Sheets(SheetNum).RowHeader.Columns(R).Visible = True Then
                        W = W - CInt(Sprd.Sheets(SheetNum).RowHeader.Columns(R).Width)
                        ' Visible row header columns count towards the shares only when they are
                        ' to be resized. Their width is deducted either way.
                        If ResizeRowHeaders Then NumberOfColsToExtend += 1
                    End If
                Next R
            End If
        End If

        ' Deduct space for all other visible columns and determine number of columns to extend
        If C >= 1 Then
            For R = 0 To C - 1
                If Sprd.Sheets(SheetNum).Columns(R).Visible = True Then
                    ' Each counted column is first reset to its preferred width, or kept wider
                    ' when CanReduceColWidth is False, and only then deducted. W therefore ends as
                    ' the space left after the content fits.
                    If Information.IsNothing(ColsToIgnore) Then
                        If CanReduceColWidth Then
                            Sprd.Sheets(SheetNum).Columns(R).Width = Sprd.Sheets(SheetNum).Columns(R).GetPreferredWidth
                        Else
                            Sprd.Sheets(SheetNum).Columns(R).Width = Math.Max(Sprd.Sheets(SheetNum).Columns(R).Width, Sprd.Sheets(SheetNum).Columns(R).GetPreferredWidth)
                        End If
                        W = W - CInt(Sprd.Sheets(SheetNum).Columns(R).Width)
                        NumberOfColsToExtend += 1
                    Else
                        If Not ColsToIgnore.Contains(R) Then
                            If CanReduceColWidth Then
                                Sprd.Sheets(SheetNum).Columns(R).Width = Sprd.Sheets(SheetNum).Columns(R).GetPreferredWidth
                            Else
                                Sprd.Sheets(SheetNum).Columns(R).Width = Math.Max(Sprd.Sheets(SheetNum).Columns(R).Width, Sprd.Sheets(SheetNum).Columns(R).GetPreferredWidth)
                            End If
                            W = W - CInt(Sprd.Sheets(SheetNum).Columns(R).Width)
                            NumberOfColsToExtend += 1
                        End If
                    End If
                End If
            Next R
        End If

        ' Determine the whether a vertical scroll bar is visible and deduct width accordingly
        Dim ctrl As Object, sbc As FpVerticalScrollBar
        For Each ctrl In Sprd.Controls
            If TypeOf ctrl Is FarPoint.Win.Spread.FpVerticalScrollBar Then
                sbc = New FarPoint.Win.Spread.FpVerticalScrollBar
                sbc = DirectCast(ctrl, FarPoint.Win.Spread.FpVerticalScrollBar)
                If sbc.Width <= 0 Then
                    Exit For
                Else
                    W -= sbc.Width
                    Exit For
                End If
            End If
        Next

        ' Nothing is extended or corrected when the content already fills or overflows the width.
        If W > 0 AndAlso NumberOfColsToExtend > 0 Then

            ' Determine how much width each column should be extended by
            M = CInt(Math.Floor(W / NumberOfColsToExtend))

            ' Extend row headers and columns as necessary
            With Sprd.Sheets(SheetNum)

                ' Dealing w/row headers first
                If ResizeRowHeaders Then
                    ' Row headers take their share before the normal columns.
                    If .RowHeader.Visible Then
                        If .RowHeader.ColumnCount > 0 Then
                            For R = 0 To .RowHeader.ColumnCount - 1
                                .RowHeader.Columns(R).Width += M
                                W = CInt(W - M)
                            Next R
                        End If
                    End If
                End If

                ' Dealing w/normal columns. Not extforr set to zero as this messes up width calcs
                If C >= 1 Then
                    For R = 0 To C - 1
                        If Not Information.IsNothing(ColsToIgnore) Then
                            If .Columns(R).Visible And Not ColsToIgnore.Contains(R) Then
                                ' A column is only widened while a full share remains, so later
                                ' columns can miss out and be topped up by the correction pass.
                                If W >= M Then
                                    .Columns(R).Width += M
                                    W = CInt(W - M)
                                End If
                            End If
                        Else
                            If .Columns(R).Visible Then
                                If W >= M Then
                                    .Columns(R).Width += M
                                    W = CInt(W - M)
                                End If
                            End If
                        End If
                    Next R
                End If

                ' Check that the extensions to the columns have filled the screen
                Dim colWidthSum As Integer = 0
                With .RowHeader
                    If .Visible Then
                        For r1 = 0 To .Columns.Count - 1
                            ' The check counts each visible column plus a border on both sides.
                            ' With BorderSize.Width = 1, a 100-pixel column counts as 102. This
                            ' figure is compared with the full Sprd.Width, not the inner width
                            ' used above.
                            If .Columns(r1).Visible Then colWidthSum = CInt(colWidthSum + (.Columns(r1).Width + 2 * SystemInformation.BorderSize.Width))
                        Next
                    End If
                End With

                ' Check that filled all the way
                With .Columns
                    For rg = 0 To .Count - 1
                        If .Item(rg).Visible Then colWidthSum = CInt(colWidthSum + (.Item(rg).Width + 2 * SystemInformation.BorderSize.Width))
                    Next
                End With

                ' Check for vertical scroll bar
                If Sprd.VerticalScrollBar.Visible Then colWidthSum += CType(Sprd.VerticalScrollBar, FarPoint.Win.Spread.FpScrollBar).Width

                ' Must check that the width of cols do not exceed the spread width
                If colWidthSum > Sprd.Width Then
                    ' Need to decrease the width of the columns so subtract the difference from the col widths starting with the first column and working up
                    Dim difference As Integer = colWidthSum - Sprd.Width
                    Dim i1 As Integer = 0
                    With .Columns
                        ' Removes one pixel per pass from each visible column not in ColsToIgnore,
                        ' starting at column 0 and wrapping round. With a difference of 5 and
                        ' three eligible columns, columns 0, 1 and 2 lose one pixel and then
                        ' columns 0 and 1 lose another. The loop ends only when difference reaches
                        ' zero, so at least one visible, non-ignored column must exist.
                        While Not difference = 0
                            If .Item(i1).Visible Then
                                If Not Information.IsNothing(ColsToIgnore) Then
                                    If Not ColsToIgnore.Contains(i1) Then
                                        .Item(i1).Width -= 1
                                        difference -= 1
                                    End If
                                Else
                                    .Item(i1).Width -= 1
                                    difference -= 1
                                End If
                            End If
                            i1 += 1
                            If i1 > .Count - 1 Then i1 = 0
                        End While
                    End With

                    ' Else check that col widths less than the spread width
                ElseIf Sprd.Width > colWidthSum Then
                    ' Need to increase the width of the columns so add difference to the col widths starting with the first column and working up
                    Dim difference As Integer = Sprd.Width - colWidthSum
                    Dim i1 As Integer = 0
                    With .Columns
                        ' Mirror of the shrinking loop: adds one pixel per pass round-robin from
                        ' column 0, wrapping, until the gap is closed. It likewise needs at least
                        ' one visible column outside ColsToIgnore to finish.
                        While Not difference = 0
                            If .Item(i1).Visible Then
                                If Not Information.IsNothing(ColsToIgnore) Then
                                    If Not ColsToIgnore.Contains(i1) Then
                                        .Item(i1).Width += 1
                                        difference -= 1
                                    End If
                                Else
                                    .Item(i1).Width += 1
                                    difference -= 1
                                End If
                            End If
                            i1 += 1
                            If i1 > .Count - 1 Then i1 = 0
                        End While
                    End With
                End If

            End With

        End If

    End Sub

    ''' <summary>Extends all columns in a spread sheet to fit the given screen width and optionally resizes the row heders. If final column is reached and extension is incomplete,
    ''' end column is extended to fill all the remaining screen. Error thrown if spread name is invalid. Sheet number is ASSUMED to be 0 if not given. If the sheet name is totally out of bounds 
    ''' any error will trip a "out of bounds" exception. NB: Sheet name only checks name not caption so if you call ExtendAllColumns(sprd,"Cattle") it will look for the sheet called "Cattle"
    ''' and thats it.</summary>
    ''' <param name="Sprd">The Spread To Extend</param>
    ''' <param name="SheetName">The name of the sheet</param>
    ''' <param name="ResizeRowHeaders">Flag set to true if row headers are to be resized and false otherwise. Default If not given is TRUE (row headers resized).</param>
    ''' <remarks>If width required to extend row headers: W/(No. of columns (including row headers) + No. of row headers - 1. The row headers and all columns are [W/(No .of columns (including row headers) + 
    ''' No. of row headers - 1] apart from the last row which is extended to fill the remaining space on the screen. Note: this assumes that the required screen width has been set </remarks>
    Public Sub ExtendAllColumns(ByRef Sprd As FarPoint.Win.Spread.FpSpread, ByVal SheetName As String, Optional ByVal ResizeRowHeaders As Boolean = True)

        ' Vars
        Dim C As Integer = Sprd.Sheets(SheetName).Columns.Count, R As Integer, W As Integer, NumberOfColsToExtend As Integer = 0
        Dim M As Integer

        ' New Code Here
        W = Sprd.Width - 2 * SystemInformation.Border3DSize.Width

        ' Determine the width of row header columns if visible
        If Sprd.Sheets(SheetName).RowHeader.Visible Then
            If Sprd.Sheets(SheetName).RowHeader.ColumnCount > 0 Then
                For R = 0 To Sprd.Sheets(SheetName).RowHeader.ColumnCount - 1
                    ' Row header columns are always reset to their preferred width here, even when
                    ' ResizeRowHeaders is False.
                    Sprd.Sheets(SheetName).RowHeader.Columns(R).Width = Sprd.Sheets(SheetName).RowHeader.Columns(R).GetPreferredWidth ' Maximize row header col widths
                    W = W - CInt(Sprd.Sheets(SheetName).RowHeader.Columns(R).Width)
                    If ResizeRowHeaders Then NumberOfColsToExtend += 1
                Next R
            End If
        End If

        ' Deduct space for all other visible columns and determine number of columns to extend
        If C >= 1 Then
            For R = 0 To C - 1
                If Sprd.Sheets(SheetName).Columns(R).Visible Then
                    ' Every visible column is reset to its preferred width first, so columns wider
                    ' than their content shrink before the spare width is shared.
                    Sprd.Sheets(SheetName).Columns(R).Width = Sprd.Sheets(SheetName).Columns(R).GetPreferredWidth ' Maximize width of all visible cols
                    W = W - CInt(Sprd.Sheets(SheetName).Columns(R).Width)
                    NumberOfColsToExtend += 1
                End If
            Next R
        End If

        ' Determine the whether a vertical scroll bar is visible and deduct width accordingly
        Dim ctrl As Object, sbc As FpVerticalScrollBar
        For Each ctrl In Sprd.Controls
            If TypeOf ctrl Is FarPoint.Win.Spread.FpVerticalScrollBar Then
                sbc = New FarPoint.Win.Spread.FpVerticalScrollBar
                sbc = DirectCast(ctrl, FarPoint.Win.Spread.FpVerticalScrollBar)
                If sbc.Width <= 0 Then
                    Exit For
                Else
                    W -= sbc.Width
                    Exit For
                End If
            End If
        Next

        ' If W > 0 then there is still space remaining on the screen to fill
        If W > 0 AndAlso NumberOfColsToExtend > 0 Then

            ' Determine how much width each column should be extended by
            M = CInt(W / NumberOfColsToExtend)

            ' Extend row headers and columns as necessary
            With Sprd.Sheets(SheetName)

                ' Dealing w/normal columns. Not extforr set to zero as this messes up width calcs
                If C >= 1 Then
                    For R = 0 To C - 1
                        If .Columns(R).Visible Then
                            If W >= M Then
                                .Columns(R).Width += M
                                W = CInt(W - M)
                            End If
                        End If
                    Next R
                End If

                ' Dealing w/row headers last as need to check we have not gone past spread width
                If ResizeRowHeaders Then
                    If .RowHeader.Visible Then
                        If .RowHeader.ColumnCount > 0 Then
                            For R = 0 To .RowHeader.ColumnCount - 1
                                ' The last row header column absorbs whatever is still left, so
                                ' the grid fills exactly when row headers are resized. If W has 7
                                ' pixels left, that header gains 7. When ResizeRowHeaders is
                                ' False, any leftover stays unused.
                                If R = .RowHeader.ColumnCount - 1 Then
                                    .RowHeader.Columns(R).Width += W
                                ElseIf W >= M Then
                                    .RowHeader.Columns(R).Width += M
                                    W = CInt(W - M)
                                End If
                            Next R
                        End If
                    End If
                End If


            End With

        End If

    End Sub

    ''' <summary>Returns the number of rows which can be displayed in the given spread without needing to scroll vertically. Inspired by Grid Configurations.bass of LL20, modified.</summary>
    ''' <param name="Sprd">The spread to check</param>
    ''' <returns>The number of rows which can be displayed</returns>
    ''' <remarks>Mod August 2016 (v OK)</remarks>
    Public Function NumRowsToFit(ByVal Sprd As FarPoint.Win.Spread.FpSpread) As Integer

        ' Vars
        Dim totalResizeableHeight As Integer, rowHeight As Integer

        ' Determine sum total of resizeable heights
        With Sprd
            totalResizeableHeight = (.Height - 2 * SystemInformation.Border3DSize.Height)
            If .ActiveSheet.ColumnHeader.Visible Then
                ' Account for col headers but not row headers as they dont affect the number of rows
                If .ActiveSheet.ColumnHeader.RowCount > 0 Then
                    For i = 0 To .ActiveSheet.ColumnHeader.RowCount - 1
                        ' Each header row is deducted less its two 3D borders, matching how the
                        ' generic row height is measured below. With a 20-pixel header and a
                        ' border of 2, 16 is deducted.
                        totalResizeableHeight -= CInt(.ActiveSheet.ColumnHeader.Rows(i).Height - 2 * SystemInformation.Border3DSize.Height)
                    Next
                End If
            End If

            ' Account for scroll bars (but not vert as it affects width not height and not row group headers as irrelevant to the number of cols)
            For Each ctrl In .Controls
                ' Only a horizontal bar reduces the height available for rows.
                If TypeOf ctrl Is FarPoint.Win.Spread.FpHorizontalScrollBar Then
                    Dim sbc As New FpHorizontalScrollBar
                    sbc = DirectCast(ctrl, FarPoint.Win.Spread.FpHorizontalScrollBar)
                    If sbc.Height <= 0 Then
                        Exit For
                    Else
                        totalResizeableHeight = CInt(totalResizeableHeight - sbc.Height)
                        Exit For
                    End If
                End If
            Next

        End With

        ' Now the actual number of rows can be determined if the heights of a generic row are known
        With Sprd
            If .ActiveSheet.Rows.Count > 0 Then
                ' Row 0 stands in for every row, so uneven row heights make the count approximate.
                ' A row no taller than two borders gives a zero or negative divisor.
                rowHeight = CInt(.ActiveSheet.Rows(0).Height - 2 * SystemInformation.Border3DSize.Height)
                ' The quotient is rounded down, so a partly visible row is not counted.
                ' For example, 250 / 18 = 13.9 gives 13.
                Return CInt(Math.Floor(totalResizeableHeight / rowHeight))
            Else
                ' If rows dont exist, just calculate the height of a default row in the spread then use that
                .ActiveSheet.Rows.Count = 1
                rowHeight = CInt(.ActiveSheet.Rows(0).Height - 2 * SystemInformation.Border3DSize.Height)
                .ActiveSheet.Rows.Count = 0
                Return CInt(Math.Floor(totalResizeableHeight / rowHeight))
            End If
        End With

    End Function

    ''' <summary>Determines the number of columns which can be displayed in the given spread without needing to scroll horizontally. Inspired by Grid Configurations module of LL20.</summary>
    ''' <param name="Sprd">The Spread in question</param>
    ''' <returns>The number of columns that can be displayed in the given spread</returns>
    ''' <remarks></remarks>
    Public Function NumColsToFit(ByVal Sprd As FarPoint.Win.Spread.FpSpread) As Integer

        ' Vars
        Dim totalResizeableWidth As Integer, colWidth As Integer

        ' First determine the sum total of all the resizeable widths in the given spread object
        With Sprd
            totalResizeableWidth = (.Width - 2 * SystemInformation.Border3DSize.Width)
            If .ActiveSheet.RowHeader.Visible Then
                ' Account for row headers (but not col headers as they dont affect the number of cols)
                If .ActiveSheet.RowHeader.ColumnCount > 0 Then
                    For i = 0 To .ActiveSheet.RowHeader.ColumnCount - 1
                        ' Row header columns are deducted less their two 3D borders, matching how
                        ' column 0 is measured below.
                        totalResizeableWidth -= CInt(.ActiveSheet.RowHeader.Columns(i).Width - 2 * SystemInformation.Border3DSize.Width)
                    Next
                End If
            End If
            ' Account for scroll bars (but not horiz as it affects height not width and not row/col group headers as irrelevant to the number of rows)
            For Each ctrl In .Controls
                If TypeOf ctrl Is FarPoint.Win.Spread.FpVerticalScrollBar Then
                    Dim sbc As New FpVerticalScrollBar
                    sbc = DirectCast(ctrl, FarPoint.Win.Spread.FpVerticalScrollBar)
                    If sbc.Width <= 0 Then
                        Exit For
                    Else
                        ' Deduct the spread's vertical scroll bar width
                        totalResizeableWidth = CInt(totalResizeableWidth - .VerticalScrollBarWidth)
                        Exit For
                    End If
                End If
            Next
        End With

        ' Now determine number of columns which can fit the resizeable width
        With Sprd
            If .ActiveSheet.Columns.Count > 0 Then
                ' Column 0 stands in for every column, so uneven widths make the count
                ' approximate.
                colWidth = CInt(.ActiveSheet.Columns(0).Width - 2 * SystemInformation.Border3DSize.Width)
                Return CInt(Math.Floor(totalResizeableWidth / colWidth))
            Else
                ' Assume 25 and just go to default
                colWidth = 25
                .ActiveSheet.Columns.Count = 1
                .ActiveSheet.Columns.Count = 0
                Return CInt(Math.Floor(totalResizeableWidth / colWidth))
            End If
        End With

    End Function

    ''' <summary>Function which returns the width to which the vertical scroll bar is set to. If Autohide or OnDemand is set it also determines whether the vertical scroll bar is visible. 
    ''' <para>Removes some of the ugliest code I ever wrote</para> </summary>
    ''' <param name="sprd">The input spread to check the Vertical Scroll Property</param>
    ''' <returns>The width to which the vertical scroll bar will be set to</returns>
    ''' <remarks>COMBINED WITH LL20 AND PREVIOUS CODE 30-Aug-16</remarks>
    Public Function GetVerticalScrollWidth(ByVal sprd As FarPoint.Win.Spread.FpSpread) As Integer

        ' Vars
        Dim testInt As Integer = SystemInformation.VerticalScrollBarWidth

        ' If always show then return the normal width
        If sprd.VerticalScrollBarPolicy = ScrollBarPolicy.Always Then
            ' The system scroll bar width is returned rather than the spread's own bar width.
            Return testInt
        ElseIf sprd.VerticalScrollBarPolicy = ScrollBarPolicy.Never Then
            Return 0
        Else

            ' Return the width if the vertical scroll bar is visible
            For Each ctrl In sprd.Controls
                If TypeOf ctrl Is FarPoint.Win.Spread.FpVerticalScrollBar Then
                    Dim sbc As New FpVerticalScrollBar
                    sbc = DirectCast(ctrl, FarPoint.Win.Spread.FpVerticalScrollBar)
                    If sbc.Width > 0 Then
                        Return testInt
                    Else
                        Return 0
                    End If
                End If
            Next
            ' When no vertical bar child exists, the bar is assumed to be shown.
            Return testInt
        End If


    End Function

    ''' <summary>Determines the required height of the spread to fit only rows. Extends the height up to the given maximum height which is the second input of the function.
    '''  If column headers are required, pass 1 as the first input element to ensure there is at least one colomn header row added to the height. To ensure maximum height is 
    ''' an integral multiple of the explicit height (row heights not minimum height as this matters not so much with respect to rows and doesnt interfere with line height (which 
    ''' equals this)). Does not deal with col scroll bars unless the CheckHScroll is set to true, as need to display all the rows and that is not affected by changes along the 
    ''' width of the screen but does take account of header col bars so no need to check for them. CombiTemplate printing deals with these checks if autofit is not chosen.
    ''' LEAVE off the check horizontal scroll UNLESS TRULY NECESSARY AS NEED TO CALL BEFORE SHOW IN A GRID POPULATION WITH VERIABLE NUMBER OF COLS SCENARIO.
    ''' Given there is only (at most) 1 row of horizontal scroll bars, extend the display rows by the value of the horizontal scrollbar (pretty much unlikely you will need it but 
    ''' if you do you are probably not going to fall into this situation because any necessary scrolling means the user does not want to, or cannot see the entire picture).</summary>
    ''' <param name="Sprd">The spread to be sized to the rows.</param>
    ''' <param name="MaxHeight">The maximum height which the Spread can be set to. Set to screen height initially (or less if there is additional output in a print function).</param>
    ''' <param name="CheckHScroll"></param>
    ''' <returns>The Integer Height at which the spread will be set (and it will be less than the MaxHeight</returns>
    ''' <remarks></remarks>
    Public Function SizeSpreadToRows(ByVal Sprd As FarPoint.Win.Spread.FpSpread, ByVal MaxHeight As Integer, Optional ByVal CheckHScroll As Boolean = False) As Integer

        ' DONT EVEN THINK ABOUT TOUCHING THIS THE MAIN CAUSE OF MY HYPERTENSION (Still the key method for RowMode or spreads whose rows take priority over the screen
        ' and if the rows require a column header to work (from pre-audit data) use it with row mode and it works great (so again do not change this function)
        ' ! DO NOT USE WITH MULTIPLE HEADER MODE (PROBLEMS)
        ' Vars
        Dim Height As Integer = 0
        Dim hScrollFound As Boolean = False

        With Sprd

            ' Set height of column header rows
            If .Sheets(0).ColumnHeader.Visible Then Height = CInt(Height + .Sheets(0).ColumnHeader.Rows(0).Height)
            ' Every row is summed, hidden or not.
            For R = 0 To .Sheets(0).Rows.Count - 1
                Height = CInt(Height + .Sheets(0).Rows(R).Height)
            Next R

        End With

        ' Extend to take account of extra outlines
        Height += (2 * SystemInformation.Border3DSize.Height)

        ' Extend to take account of scroll bar heights so avoid scrolling
        If CheckHScroll Then
            For Each ctrl In Sprd.Controls
                If TypeOf ctrl Is FarPoint.Win.Spread.FpHorizontalScrollBar Then
                    Dim sbc As New FpHorizontalScrollBar
                    sbc = DirectCast(ctrl, FarPoint.Win.Spread.FpHorizontalScrollBar)
                    hScrollFound = True
                    If sbc.Height <= 0 Then
                        Exit For
                    Else
                        Height += sbc.Height
                        Exit For
                    End If
                End If
            Next
        End If
        ' This is added only under CheckHScroll, and only when no horizontal bar child was
        ' found above.
        If CheckHScroll AndAlso Not hScrollFound AndAlso Sprd.HorizontalScrollBarHeight > 0 Then Height += Sprd.HorizontalScrollBarHeight

        ' The result never exceeds MaxHeight. When the rows need more, MaxHeight is returned and
        ' the grid will scroll.
        Return Math.Min(Height, MaxHeight)

    End Function

    ''' <summary>Determines the width of the vertical scroll bar so no need to repetitvely assign WV not defined-type errors.
    ''' Note: This is called ONCE populated thus control, unlike most of the other I found appears be the FpVerticalScrollBar item. This works everytime on gridsheets as a gridsheet is populated and up to a maximum of 1 is present at any given time. WidthSpread includes the scrollbar width 5/7/2010</summary>
    ''' <param name="Sprd">The spread by reference (for speed)</param>
    ''' <returns>The width the vertical scroll bar object, NOT INCLUDING THE AUTOHIDE ATTRIBUTE</returns>
    ''' <remarks></remarks>
    Public Function GetSpreadVerticalScrollWidth(ByRef Sprd As FarPoint.Win.Spread.FpSpread) As Single

        ' Vars
        Dim sbc As FpVerticalScrollBar
        Dim ctrl As Object

        ' The first vertical bar child decides. With none, 0 is returned.
        For Each ctrl In Sprd.Controls
            If TypeOf ctrl Is FarPoint.Win.Spread.FpVerticalScrollBar Then
                sbc = New FpVerticalScrollBar
                sbc = DirectCast(ctrl, FarPoint.Win.Spread.FpVerticalScrollBar)
                Return sbc.Width
            End If
        Next

        Return 0.0F

    End Function

    ''' <summary>Determines the width of the horizontal scroll bar</summary>
    ''' <param name="Sprd">The spread in question</param>
    ''' <returns>The width of the horizontal scroll bar</returns>
    ''' <remarks>Code taken from GetSpreadVerticalScrollWidth function so made the same incase that behaves like the True. If it works then ok, if it doesnt
    ''' must check this code, and suksize</remarks>
    Public Function GetSpreadHorizontalScrollWidth(ByRef Sprd As FarPoint.Win.Spread.FpSpread) As Single

        ' Vars
        Dim sbc As FpHorizontalScrollBar
        Dim ctrl As Object

        For Each ctrl In Sprd.Controls
            If TypeOf ctrl Is FarPoint.Win.Spread.FpHorizontalScrollBar Then
                sbc = New FpHorizontalScrollBar
                sbc = DirectCast(ctrl, FarPoint.Win.Spread.FpHorizontalScrollBar)
                ' For a horizontal bar, Width is its length across the grid, not its thickness.
                Return sbc.Width
            End If
        Next

        Return 0.0F

    End Function

    ''' <summary>Returns a size object to assign to the current form (note if used use the current form's SetToMinSize(suksize) at the start)</summary>
    ''' <returns>The Max size object the current form can be set to so no scroll bars appear (measured in pixels)</returns>
    ''' <remarks></remarks>
    Public Function MaxSize() As System.Drawing.Size

        ' Form ht/wd
        Dim htSpread As Integer = CInt(0.97 * MainForm.Height)
        Dim wdSpread As Integer = CInt(0.98 * MainForm.Width)

        ' Header
        Dim hMargin As Integer = CInt((MainForm.Width - MainForm.ClientSize.Width) / 2)    ' Assumes symmetical so only need one side... just not yet tested...
        ' The caption area is the non-client height less a border top and bottom. For example, 800
        ' - 762 - 16 = 22.
        Dim headerArea As Integer = MainForm.Height - MainForm.ClientSize.Height - 2 * hMargin
        htSpread -= headerArea

        ' Toolbar/Menu/StatusBar height
        If MainForm.MenuBar.Visible Then htSpread -= (MainForm.MenuBar.Height - 2)
        If MainForm.Toolbar.Visible Then htSpread -= (MainForm.Toolbar.Height - 2)
        If MainForm.StatusBar.Visible Then htSpread -= (MainForm.StatusBar.Height - 2)

        ' Horizontal ht
        If MainForm.HorizontalScroll.Visible Then htSpread -= SystemInformation.HorizontalScrollBarHeight

        ' Vertical wd
        If MainForm.VerticalScroll.Visible Then wdSpread -= (SystemInformation.VerticalScrollBarWidth)

        ' Return the size object
        Return New System.Drawing.Size(wdSpread, htSpread)

    End Function

    ''' <summary>Gets the column width in pixels of the given column number. Calculates by the font size and the number of characters in the column 
    ''' as in reality the number could be longer than the actual width of the column.</summary>
    ''' <param name="Sprd">The spread used to determine the font size</param>
    ''' <param name="ColNum">The column number used to determine the number of characters</param>
    ''' <param name="SheetNum">The sheet number to use</param>
    ''' <returns>The number of pixels as Integer</returns>
    ''' <version>13-Oct-2017 (LL20.2017.14.16): First stab</version>
    Public Function GetColWidth(ByRef Sprd As FarPoint.Win.Spread.FpSpread, ByVal ColNum As Integer, Optional SheetNum As Integer = 0) As Integer

        'Vars
        Dim numCharacters As Integer = 0

        With Sprd.Sheets(SheetNum)

            ' A column number past the last column gives 0.
            If .Columns.Count <= ColNum Then Return 0

            ' Get the number of characters present in the col
            If .ColumnHeader.Rows.Count > 0 Then
                For r = 0 To .ColumnHeader.Rows.Count - 1
                    ' The longest text across header rows and data rows sets the character count.
                    numCharacters = Math.Max(.ColumnHeader.Cells(r, ColNum).Text.Length, numCharacters)
                Next
            End If
            If .Rows.Count > 0 Then
                For r = 0 To .Rows.Count - 1
                    numCharacters = Math.Max(.Cells(r, ColNum).Text.Length, numCharacters)
                Next
            End If

        End With

        ' Takes no account of non-mono spacing
        Return CInt(Sprd.Font.Size * numCharacters)

    End Function

End Module
