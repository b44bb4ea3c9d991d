Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread.CellType

Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

#Region "VARIABLES"
#End Region


#Region "INITIALIZATION SCHEMES"
#End Region

#Region "RATIONS AND MIX TAB EVENTS"
#Region "Mix Tab"
    Private Sub fpFeedbankFeeds_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpFeedbankFeeds.CellClick
        Dim FeedType As String
        Dim FeedYear As String
        Dim FeedMonth As String
        Dim FeedNum As String

        Dim sheetIdx As Integer = fpFeedbankFeeds.ActiveSheetIndex()
        Dim SheetName As String = fpFeedbankFeeds.Sheets(sheetIdx).SheetName

        Dim FeedSource As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 2).Value
        Dim FeedID As String = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 7).Value


        ' Rows without a feed ID are ignored.
        If FeedID = "" Then Exit Sub

        Call Get_Feed_ID_Factors(FeedID, FeedType, FeedYear, FeedMonth, FeedNum)

        selRow = e.Row
        selCol = e.Column


        ' A click flagged by rtMouseBtn is consumed here. The flag is cleared and nothing else
        ' runs, so the next click is handled normally.
        If rtMouseBtn = True Then
            rtMouseBtn = False
            Exit Sub
        End If

        'VIEW THE FEED
        If selCol <> 0 Then
            ' Any column other than 0 only shows the feed's details. Only column 0 adds to the
            ' mix.
            Call ViewFeedInfo(FeedType, FeedYear, FeedMonth, FeedNum, FeedSource)
            Exit Sub
        End If

        'No Cell Active in relevant col, get outta here.
        If Trim(fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 0).Text) = "" Then Exit Sub

        'we should only run code when the Mix is empty or when no one is editing it.
        If IsNothing(Mix) = False Then
            If Unlock_Mix() = False Then
                'the mix is currently being edited by another.  CAN'T DO THIS NOW
                Exit Sub
            End If
        Else
            ' With no mix loaded there is nothing to add to.
            Exit Sub
        End If

        Dim transferResult As String

        If FeedSource <> RM.GetString("Farm") Then
            ' Feeds from other sources are copied into the farm's feeds first, and transferResult
            ' then holds the ID used for the rest of this routine. Nothing or "CANCEL" stops here
            ' with the mix unchanged.
            transferResult = Action__Transfer_Feed(FeedSource, "Farm", FeedType, FeedYear, FeedMonth, FeedNum, Action_Caller.Composites_Screen, False, True)

            If IsNothing(transferResult) Then Exit Sub ' Nothing rtnd means error
            If transferResult.ToUpper = "CANCEL" Then Exit Sub ' CANCEL rtnd means something was out of proportions
        Else
            ' A farm feed already carries its farm ID in column 7.
            transferResult = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 7).Value
        End If

        Dim ThisBtn As ButtonCellType
        ThisBtn = fpFeedbankFeeds.ActiveSheet.Cells(e.Row, e.Column).CellType

        'amount of an ingredient (if this is going to the Mix) or the resulting amt of
        'Solute after this addition
        Dim thisAmt As Single = 100 '%

        Dim Components As New ArrayList
        Dim Factors As New List(Of Single)
        If Trim(ThisBtn.Text) <> "" Then 'This is a Solute and it ain't already in this Mix

            ' Skip when the feed is already in the mix or is the mix itself, since a mix cannot
            ' contain itself.
            If Mix.ContainsFeed(transferResult, False) = False And Mix.ID <> transferResult Then

                'put Solute into Mix
                'what we do here depends upon whether this is the first
                'item in the Mix or not

                ' Figure Out Whether we are adding a Feed or Comp to the Mix
                'retrieve Solute's constituents
                Mix.Decompose(thisAmt, Components, Factors)

                'and the Factors (scaled to 100)

                If Farm(transferResult).IsComposite = False Then
                    Dim NewF As New JALNENEX.Cattle_Class_Library.clsFeed(FarmDB_Get_Singleton_Feed(Farm(transferResult), Nothing))
                    Components.Add(NewF)
                Else
                    Dim NewC As New JALNENEX.Cattle_Class_Library.clsComposite(FarmDB_Get_Composite(Farm(transferResult), Nothing))
                    Components.Add(NewC)
                End If

                ' RE_ADD THE FLOAT chr(7) so it won't screw up my indexes
                Add_Float_Ingredient(transferResult)

                'Unless this is the first thing in the group then there should
                'be a zero factor for this addition
                If Components.Count = 1 Then
                    ' The first ingredient takes the whole 100%. Later ones enter at 0, so the
                    ' existing factors still sum to 100. For example, 60 and 40 become 60, 40 and
                    ' 0.
                    Factors.Add(100)
                Else
                    Factors.Add(0)
                End If

                'Change the mix so that I can work with it via
                'the usual pathway (what we'd do if it was loaded from a DB)
                Dim enID As String = Mix.ID
                Call Action__Edit_Farm_Composite(Mix.Name, Mix.Source, Mix.SourceID, Mix.Mill_ID, Components, Factors, "", Action_Caller.Mixes_Screen, True, True)

                ' Mix is rebuilt from the stored record, using the ID read before the edit, so the
                ' grid shows what was saved.
                Mix = New JALNENEX.Cattle_Class_Library.clsComposite(FarmDB_Get_Composite(Farm(enID), Nothing))
                Call SetUp_Mix_Feeds_Grid()
                Call Size_Mix_Tab(False)

                'revise Ration
                If Me.cboRation.SelectedIndex >= 0 Then
                    Dim rid As Integer = Me.cboRation.SelectedIndex
                    ' Locations and Cattle run parallel to the ration list, so one index picks
                    ' both keys.
                    Dim Lid As String = Locations(rid)
                    Dim Cid As String = Cattle(rid)
                    ' Two separate objects are loaded from the same record, one for the current
                    ' ration and one for use with the new mix.
                    workingC = New JALNENEX.Cattle_Class_Library.clsCattle(FarmDB_Get_Cattle(Lid, Cid), "N/A", True)
                    workingC_w_New_Mix = New JALNENEX.Cattle_Class_Library.clsCattle(FarmDB_Get_Cattle(Lid, Cid), "N/A", True)
                Else
                    ' With no ration selected, the preview and both working copies are cleared.
                    PreviewMixID = ""
                    workingC = Nothing
                    workingC_w_New_Mix = Nothing
                End If
                Edits_Made = True
                btnSaveChanges.Enabled = True
                btnReset.Enabled = True
            End If

            'change the first button to an x for those things already in the mix
            If fpFeedbankFeeds.ActiveSheet.Rows.Count > 0 Then
                ' Once a row with this FeedID is found, the clicked row's first cell gets the
                ' blank, locked button so the feed cannot be picked again.
                For rw As Integer = 0 To fpFeedbankFeeds.ActiveSheet.Rows.Count - 1
                    If fpFeedbankFeeds.ActiveSheet.Cells(rw, 7).Value = FeedID Then
                        fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 0).CellType = blankBtn
                        fpFeedbankFeeds.ActiveSheet.Cells(e.Row, 0).Locked = True
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Gives the select button back to one feed row. The first row whose ID matches is used.
    ''' Otherwise the first row with the same feed name that is not in the mix is used. On an empty
    ''' sheet nothing changes.
    ''' </summary>
    Public Sub Make_Feed_Available_For_Import(ByVal FeedID As String)

        'a request to show a constituent (a feed in a mix) as no longer a part of
        'the mix - meaning that it will appear on the rationEx tab

        'FeedID that is not "or_" is the ID of a mix or composite
        'FeedID that IS "or_" is a SEARCH STRING that is the name of a feed

        'try to find a feed ingredient with this FeedID

        Dim theFeedName As String = GetFeedName(FeedID)

        Dim Found As Boolean = False
        If fpFeedbankFeeds.ActiveSheet.Rows.Count > 0 Then
            For rw As Integer = 0 To fpFeedbankFeeds.ActiveSheet.Rows.Count - 1
                If fpFeedbankFeeds.ActiveSheet.Cells(rw, 7).Value = FeedID Then
                    fpFeedbankFeeds.ActiveSheet.Cells(rw, 0).CellType = btnSelectFeed
                    fpFeedbankFeeds.ActiveSheet.Cells(rw, 0).Locked = False
                    Found = True
                    Exit For
                End If
            Next

            If Found = False Then
                'try to make a feed with this name importable
                'Keyword here is make available for import.
                'In other words, it is basically switching it back over to 
                'an TRANSFER composite button.
                For rw As Integer = 0 To fpFeedbankFeeds.ActiveSheet.Rows.Count - 1
                    If fpFeedbankFeeds.ActiveSheet.Cells(rw, 1).Value = theFeedName Then
                        Dim FID As String = fpFeedbankFeeds.ActiveSheet.Cells(rw, 7).Value
                        ' Rows with the same name that are still in the mix keep their locked
                        ' button.
                        If Mix.ContainsFeed(FID, False) = False Then
                            fpFeedbankFeeds.ActiveSheet.Cells(rw, 0).CellType = btnSelectFeed
                            fpFeedbankFeeds.ActiveSheet.Cells(rw, 0).Locked = False
                            Exit For
                        End If
                    End If
                Next


            End If

        End If

    End Sub


#End Region
#End Region


End Class
