Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports JALNENEX.Cattle_Class_Library
Imports System.Data.OleDb

Partial Public Class frmFeedComparisonTool
    Inherits System.Windows.Forms.Form



#Region "Functions - general"

    ''' <summary>
    ''' Returns without changing the grid when a column from index 1 on is already tagged with this
    ''' feed's ID.
    ''' </summary>
    Public Sub SetUpFeedValuesColumn(ByVal Fd As clsFeed)
        ' Pre-req - Fd needs to be the feed selected in the LB
        Dim LB_ID As String = Fd.ID

        ' Check for existence of feed in grid
        Dim curSSColumns As Integer = fpFeeds.Sheets(0).Columns.Count


        With fpFeeds.Sheets(0)
            If .Columns.Count > 1 Then
                For i = 1 To .Columns.Count - 1
                    ' if the selected feed is already in the sheet then leave
                    If .Columns(i).Tag = LB_ID Then Exit Sub
                Next
            End If

            ' Add 1 to ss sheet columns
            If Selected_FeedIDs.Count > 1 Then
                ' The new column's index equals the old count, e.g. 3 columns puts this feed in
                ' column 3.
                .Columns.Count = curSSColumns + 1

                ' Call SetUpFeedValuesColumn
                SetUpFeedValuesColumn(Fd, curSSColumns)
                SizeColumns()
            Else
                ' With one feed selected, the sheet resets to column 0 plus one value column,
                ' dropping earlier feed columns.
                .Columns.Count = 2
                SetUpFeedValuesColumn(Fd, 1)
                SizeColumns()
            End If
        End With

    End Sub

#End Region

End Class
