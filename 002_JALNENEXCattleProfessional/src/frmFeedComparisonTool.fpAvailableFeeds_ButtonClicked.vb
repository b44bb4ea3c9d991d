' Toggles a feed into or out of the comparison from the button in its row of the available-feeds
' grid. The row's Tag holds the feed ID, which drives the name and source lookups and the shared
' Selected_FeedIDs list. Adding loads the feed from the source chosen in cboSource, builds its
' values column, then rebuilds the comparison columns; removing drops the ID and its column before
' the same rebuild.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Math
Imports JALNENEX.Cattle_Class_Library
Partial Public Class frmFeedComparisonTool
    Inherits System.Windows.Forms.Form

#Region "Feeds"
    Private Sub fpAvailableFeeds_ButtonClicked(ByVal sender As System.Object, ByVal e As EditorNotifyEventArgs) Handles fpAvailableFeeds.ButtonClicked
        ' The button caption doubles as state: "<-" means not yet selected, "X" means selected.
        Dim bct As ButtonCellType = fpAvailableFeeds.ActiveSheet.Cells(e.Row, e.Column).CellType
        Dim FeedID As String = fpAvailableFeeds.ActiveSheet.Rows(e.Row).Tag
        Dim Feedname As String = GetFeedName(FeedID)
        Dim Source As String = GetSource(FeedID)
        Dim SourceID As String = GetSourceID(FeedID)
        Dim Mill_ID As String = GetMill_ID(FeedID)
        If bct.Text = "<-" Then
            bct.Text = "X"
            ' If the ID is already listed, only the caption flips and no second values column is
            ' built.
            If Not Selected_FeedIDs.Contains(FeedID) Then
                Selected_FeedIDs.Add(FeedID)
                Select Case cboSource.Text
                    Case RM.GetString("Farm")
                        ' Farm feeds are looked up by ID, and IsComposite picks the singleton or
                        ' composite loader.
                        If Farm(FeedID).IsComposite = False Then
                            SetUpFeedValuesColumn(FarmDB_Get_Singleton_Feed(Farm(FeedID), Nothing))
                        Else
                            SetUpFeedValuesColumn(FarmDB_Get_Composite(Farm(FeedID), Nothing))
                        End If
                    Case RM.GetString("JALNENEX Feed Library")
                        ' The library database is read from the executable's folder, and the path
                        ' is kept in the shared FLPathAndName field.
                        FLPathAndName = My.Application.Info.DirectoryPath & "\JALNENEX Feed Library.mdb"
                        Dim feed As Object = Get_Feed_From_Feedbank(FLPathAndName, FL_PWD, Feedname, Source, SourceID, Mill_ID)
                        ' The feedbank returns Object, so anything that is not a clsFeed is cast
                        ' as a clsComposite.
                        If TypeOf feed Is clsFeed Then
                            SetUpFeedValuesColumn(DirectCast(feed, clsFeed))
                        Else
                            SetUpFeedValuesColumn(DirectCast(feed, clsComposite))
                        End If
                    Case Else
                        ' Other sources are feedbank files named after the combo text, e.g. "Beef"
                        ' gives Feedbanks_Folder_Path\Beef.jalnenex_feedbank.
                        FLPathAndName = Feedbanks_Folder_Path & "\" & cboSource.Text & ".jalnenex_feedbank"
                        Dim feed As Object = Get_Feed_From_Feedbank(FLPathAndName, FL_PWD, Feedname, Source, SourceID, Mill_ID)
                        If TypeOf feed Is clsFeed Then
                            SetUpFeedValuesColumn(DirectCast(feed, clsFeed))
                        Else
                            SetUpFeedValuesColumn(DirectCast(feed, clsComposite))
                        End If
                End Select
                SetUp_Comparison_Columns()
                Exit Sub
            End If
        ElseIf bct.Text = "X" Then
            bct.Text = "<-"
            Selected_FeedIDs.Remove(FeedID)
            Remove_Feed_Values_Column(FeedID)
            ' Rebuilding after the column is removed makes the comparison reflect only the
            ' remaining selections.
            SetUp_Comparison_Columns()
        End If
    End Sub

#End Region

End Class
