' Drives the feedbank feeds grid on the farm feeds form: it applies settings-based column
' visibility and alignment, pads the grid with locked filler rows, and handles clicks that view a
' feed or transfer feeds to the farm. Format_Feedbank_Feeds always ends by calling
' Set_Up_Feedbank_Feeds_Excess_Rows, so padding follows every format. The MouseDown handler sets
' rtMouseBtn, and CellClick reads it to ignore right clicks. Both transfer paths read brand, feed
' type, form, mill ID and feedbank from columns 1, 4, 5, 6 and 2. Afterwards they swap the column
' 0 cell type to btnTransferExistingFeed for feeds whose ID appears in FeedIDs.
Imports FarPoint.Win.Spread

Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column of the last CellClick; column 0 holds the transfer button, so clicks there do not
    ''' open the feed info.
    ''' </summary>
    Dim selCol As Integer

    Public Sub Format_Feedbank_Feeds()
        ' Formatting is skipped while the form is initializing and while the grid is under 10
        ' pixels wide.
        If Initializing = True Then Exit Sub
        If fpFeedbankFeeds.Width < 10 Then Exit Sub

        Dim mywidth As Integer = fpFeedbankFeeds.Width
        Dim lstCols As List(Of Integer)

        With fpFeedbankFeeds.Sheets(0)
            ' Only columns 2, 3, 5 and 6 are toggled by user settings; other columns keep their
            ' current visibility.
            If My.Settings.Feeds_FBs_Show_Feedbank Then
                .Columns(2).Visible = True
            Else
                .Columns(2).Visible = False
            End If
            If My.Settings.Feeds_FBs_Show_FeedType Then
                .Columns(3).Visible = True
            Else
                .Columns(3).Visible = False
            End If
            If My.Settings.Feeds_FBs_Show_SourceID Then
                .Columns(5).Visible = True
            Else
                .Columns(5).Visible = False
            End If
            If My.Settings.Feeds_FBs_Show_Mill_ID Then
                .Columns(6).Visible = True
            Else
                .Columns(6).Visible = False
            End If

            .SelectionPolicy = Model.SelectionPolicy.Single

            ' The cell ranges end at Count - 1, so an empty sheet is skipped here.
            If .Rows.Count > 0 And .Columns.Count > 0 Then
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = CellVerticalAlignment.Center
                ' Column 0 is centered, column 1 (brand) is left-aligned, and columns 2 onward are
                ' centered.
                .Cells(0, 0, .Rows.Count - 1, 0).HorizontalAlignment = CellHorizontalAlignment.Center
                .Cells(0, 1, .Rows.Count - 1, 1).HorizontalAlignment = CellHorizontalAlignment.Left
                .Cells(0, 2, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = CellHorizontalAlignment.Center
            End If
        End With

        lstCols = New List(Of Integer)
        lstCols.Add(0)
        AppearanceFunctions.ExtendAllColumns(fpFeedbankFeeds, 0, lstCols, True, True)

        ' Padding runs after every format so the filler rows follow the grid's current size.
        Set_Up_Feedbank_Feeds_Excess_Rows()
    End Sub
    Public Sub Set_Up_Feedbank_Feeds_Excess_Rows()
        Dim rowsToFill As Integer = AppearanceFunctions.NumRowsToFit(fpFeedbankFeeds)

        If fpFeedbankFeeds.ActiveSheet.Rows.Count > 0 Then
            ' Records are the leading rows with a non-blank column 1, and counting stops at the
            ' first blank. For example, brands A, B, "", C give RecordCount 2.
            Dim RecordCount As Integer = 0
            For i = 0 To fpFeedbankFeeds.ActiveSheet.Rows.Count - 1
                If Trim(fpFeedbankFeeds.ActiveSheet.Cells(i, 1).Value) = "" Then
                    Exit For
                Else
                    RecordCount += 1
                End If
            Next

            ' For example, 3 records with rowsToFill 12 set the row count to 12, lock rows 3 to 11
            ' and force the scrollbar on. With 12 or more records the row count is left alone and
            ' the scrollbar appears only as needed.
            If RecordCount < rowsToFill Then
                fpFeedbankFeeds.ActiveSheet.Rows.Count = rowsToFill

                For i = RecordCount To rowsToFill - 1
                    fpFeedbankFeeds.ActiveSheet.Rows(i).Locked = True
                Next

                fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
            Else
                fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            End If
        Else
            ' An empty sheet becomes rowsToFill locked filler rows.
            fpFeedbankFeeds.ActiveSheet.Rows.Count = rowsToFill

            For i = 0 To rowsToFill - 1
                fpFeedbankFeeds.ActiveSheet.Rows(i).Locked = True
            Next

            fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        End If
    End Sub

    ''' <summary>
    ''' CellClick reads this flag, so right clicks select a cell without opening the feed info.
    ''' </summary>
    Private Sub fpFeedbankFeeds_MouseDown(sender As Object, e As MouseEventArgs) Handles fpFeedbankFeeds.MouseDown
        If e.Button = MouseButtons.Right Then
            rtMouseBtn = True
        Else
            rtMouseBtn = False
        End If
    End Sub
    Private Sub fpFeedbankFeeds_ButtonClicked(sender As Object, e As EditorNotifyEventArgs) Handles fpFeedbankFeeds.ButtonClicked
        ' Row values are captured before the transfer runs.
        Dim FeedBrand As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 1).Value
        Dim Feedtype As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 4).Value
        Dim Form As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 5).Value
        Dim millID As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 6).Value
        Dim Feedbank As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 2).Value

        mod_Actions.Action__Transfer_Feed(Feedbank, "Farm", FeedBrand, Feedtype, Form, millID, Action_Caller.Farm_Feeds_Screen, False, True)

        ' After the transfer, a feed whose ID is found in FeedIDs gets the btnTransferExistingFeed
        ' cell type in column 0 of its row.
        Dim FeedID As String = GetFeedID(FeedBrand, Feedtype, Form, millID)
        If FeedIDs.Count > 0 Then
            For i = 0 To FeedIDs.Count - 1
                If FeedIDs(i) = FeedID Then
                    fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 0).CellType = btnTransferExistingFeed
                    Exit For
                End If
            Next
        End If

        ' Scrolls to selRow, which was set by the last CellClick and is not necessarily e.Row,
        ' then refreshes the feed notes.
        fpFeedbankFeeds.ShowRow(0, selRow, VerticalPosition.Top)
        SetUp_Feed_Notes()
    End Sub

    Private Sub fpFeedbankFeeds_CellClick(sender As Object, e As CellClickEventArgs) Handles fpFeedbankFeeds.CellClick
        Dim FeedBrand As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 1).Value
        Dim Feedtype As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 4).Value
        Dim Form As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 5).Value
        Dim millID As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 6).Value
        Dim Feedbank As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 2).Value

        ' Selection is recorded for every click, even right clicks and clicks in column 0.
        selRow = e.Row
        selCol = e.Column

        If rtMouseBtn = False Then
            If selCol <> 0 Then ViewFeedInfo(FeedBrand, Feedtype, Form, millID, Feedbank)
        End If
    End Sub
    Private Sub btnTransferAll_Click(sender As Object, e As EventArgs) Handles btnTransferAll.Click
        ' Parallel lists with one entry per leading non-blank row, so index i in every list is
        ' grid row i.
        Dim FeedBrands As New List(Of String)
        Dim FeedTypes As New List(Of String)
        Dim Forms As New List(Of String)
        Dim MillIDs As New List(Of String)
        Dim FeedbankNames As New List(Of String)
        With fpFeedbankFeeds.Sheets(0)
            If .Rows.Count > 0 Then
                For i = 0 To .Rows.Count - 1
                    If Trim(fpFeedbankFeeds.ActiveSheet.Cells(i, 1).Value) = "" Then
                        Exit For
                    Else
                        FeedBrands.Add(fpFeedbankFeeds.ActiveSheet.Cells(i, 1).Value)
                        FeedTypes.Add(fpFeedbankFeeds.ActiveSheet.Cells(i, 4).Value)
                        Forms.Add(fpFeedbankFeeds.ActiveSheet.Cells(i, 5).Value)
                        MillIDs.Add(fpFeedbankFeeds.ActiveSheet.Cells(i, 6).Value)
                        FeedbankNames.Add(fpFeedbankFeeds.ActiveSheet.Cells(i, 2).Value)
                    End If
                Next

                ' Exits when there are no feeds. OrElse and AndAlso ensure the confirmation box
                ' appears only above 20 feeds: 21 prompts, 20 does not, and Cancel aborts.
                If FeedBrands.Count = 0 OrElse (FeedBrands.Count > 20 AndAlso
                    MsgBox(RM.GetString("You are about to transfer") & " " & FeedBrands.Count & " " & RM.GetString("feeds to your farm.") & vbNewLine &
                                 RM.GetString("Do you wish to continue?"),
                                vbOKCancel + vbQuestion + vbDefaultButton2, RM.GetString("Confirm Feeds Transfer")) = MsgBoxResult.Cancel) Then Exit Sub

                ' Distinct feedbank names in first-seen order. Rows from banks X, Y, X produce two
                ' transfer calls, and X's call carries rows 0 and 2.
                Dim Uniq_Feedbanks As New List(Of String)
                For i = 0 To FeedbankNames.Count - 1
                    If Uniq_Feedbanks.Contains(FeedbankNames(i)) = False Then
                        Uniq_Feedbanks.Add(FeedbankNames(i))
                    End If
                Next

                For i = 0 To Uniq_Feedbanks.Count - 1
                    Dim Curr_Feedbank As String = Uniq_Feedbanks(i)
                    Dim CurrFeedBrands As New List(Of String)
                    Dim CurrFeedTypes As New List(Of String)
                    Dim CurrForms As New List(Of String)
                    Dim CurrMillIDs As New List(Of String)
                    For x = 0 To FeedBrands.Count - 1
                        If FeedbankNames(x) = Curr_Feedbank Then
                            CurrFeedBrands.Add(FeedBrands(x))
                            CurrFeedTypes.Add(FeedTypes(x))
                            CurrForms.Add(Forms(x))
                            CurrMillIDs.Add(MillIDs(x))
                        End If
                    Next
                    ' One batch transfer is made per feedbank, each with only that feedbank's
                    ' rows.
                    mod_Actions.Action__Transfer_Feeds(Curr_Feedbank, "Farm", CurrFeedBrands, CurrFeedTypes, CurrForms, CurrMillIDs, Action_Caller.Multiple_Feeds_Transfer, True)
                Next


                ' The farm feeds view is rebuilt in the chosen layout before the loop below checks
                ' FeedIDs.
                If My.Settings.FarmFeeds_View_Option_Simple Then
                    SetUp_Feeds_Simple_View()
                Else
                    SetUp_Feeds_Expanded_View()
                End If

                Dim FeedID As String
                ' Because the lists were built from row 0 upward without gaps, Cells(i, 0)
                ' addresses the same row the feed came from.
                For i = 0 To FeedBrands.Count - 1
                    FeedID = GetFeedID(FeedBrands(i), FeedTypes(i), Forms(i), MillIDs(i))
                    If FeedIDs.Count > 0 Then
                        For x = 0 To FeedIDs.Count - 1
                            If FeedIDs(x) = FeedID Then
                                fpFeedbankFeeds.ActiveSheet.Cells(i, 0).CellType = btnTransferExistingFeed
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If
        End With
    End Sub

End Class
