' Handles this form's import-button, resize and close events. The button toggles between a
' full-width feed grid and a split view whose third layout column is filled by
' Format_Feedbank_Feeds. Resizing refits the grid and reformats that column only while it is
' visible. Closing sets IFA to Nothing.
Option Strict On
Option Explicit On
option infer on
Imports System.Data.OleDb
Imports FarPoint.Win

Partial Public Class frmImportFeedAnalyses
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the feed's ID from its name, source, source ID and mill, then passes it to the
    ''' ID-based overload.
    ''' </summary>
    Public Sub ViewFeedInfo(Name As String, Source As String, SourceID As String, Mill_ID As String, FeedLocation As String)

        Dim FeedID As String

        FeedID = GetFeedID(Name, Source, SourceID, Mill_ID)

        ViewFeedInfo(FeedID, FeedLocation)

    End Sub

    Private Sub btnImportFeeds_Click(sender As System.Object, e As System.EventArgs) Handles btnImportFeeds.Click
        ' ShowImportFeeds records which layout is showing, and each click flips it. In the split
        ' view, columns 0 and 2 each get 50.
        If Not ShowImportFeeds Then
            ShowImportFeeds = True
            tlpOutputs.ColumnStyles(0).Width = 50
            tlpOutputs.ColumnStyles(2).Width = 50
            btnImportFeeds.Text = RM.GetString("HIDE")
            Format_Feedbank_Feeds()
        Else
            ShowImportFeeds = False
            ' Widths of 100 and 0 hide column 2, and the grid columns are then extended to fill
            ' the freed space.
            tlpOutputs.ColumnStyles(0).Width = 100
            tlpOutputs.ColumnStyles(2).Width = 0
            btnImportFeeds.Text = RM.GetString("IMPORT")
            AppearanceFunctions.ExtendAllColumns(fpFeedData, 0, Nothing, True, True)
        End If
    End Sub

    Private Sub frmImportFeedAnalyses_SizeChanged(sender As Object, e As System.EventArgs) Handles Me.SizeChanged

        With fpFeedData.ActiveSheet
            ' Widths are cleared before measuring. Each is then set to 1.25 times its preferred
            ' width, so a preferred width of 80 becomes 100.
            .RowHeader.Columns(0).Width = 0
            For i As Integer = 0 To 3
                .Columns(i).Width = 0
            Next
            .RowHeader.Columns(0).Width = CSng(1.25 * .RowHeader.Columns(0).GetPreferredWidth)
            .Columns(0).Width = CSng(1.25 * .Columns(0).GetPreferredWidth)
            .Columns(1).Width = CSng(1.25 * .Columns(1).GetPreferredWidth)
            .Columns(2).Width = CSng(1.25 * .Columns(2).GetPreferredWidth)
            .Columns(3).Width = CSng(1.25 * .Columns(3).GetPreferredWidth)
        End With
        AppearanceFunctions.ExtendAllColumns(fpFeedData, 0, Nothing, True, True)

        SetUp_FeedData_Excess_Rows()

        ' A nonzero width for column 2 means the split view is showing.
        If tlpOutputs.ColumnStyles(2).Width <> 0 Then
            Format_Feedbank_Feeds()
        End If

    End Sub

    Private Sub frmImportFeedAnalyses_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        IFA = Nothing

    End Sub

End Class
