Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Lets the user put a mix's feeds in a new order; each feed is listed with its amount in the
''' current batch. OK raises FeedsReordered with the feed IDs in their new order and their new
''' positions, which the mixes screen applies to its grid and to the mix.
''' </summary>
Public Class frmReorderMixFeeds
    Inherits frmReorderList

    Public Event FeedsReordered(ByVal FeedIDs As List(Of String), ByVal Ranks As List(Of Integer))

    Private Mix As clsComposite
    Private BatchSize As Single
    Private BatchSize_DM_Basis As Boolean

    Public Sub New(ByVal Mix As clsComposite, ByVal BatchSize As Single, ByVal BatchSize_DM_Basis As Boolean)
        Me.Mix = Mix
        Me.BatchSize = BatchSize
        Me.BatchSize_DM_Basis = BatchSize_DM_Basis
    End Sub

    Public Sub SetUp()
        Start_List(RM.GetString("Reorder Mix Feeds") & " - " & Mix.Name, "Select a feed and move it up or down.")
        Dim Basis As String = If(BatchSize_DM_Basis, RM.GetString("DM"), RM.GetString("As-Fed"))
        For i As Integer = 0 To Mix.Feeds.Count - 1
            ' The amount of each feed in the batch, on the batch's own basis.
            Dim Share As Single = If(BatchSize_DM_Basis, Mix.DMper(i), Mix.AFper(i))
            Dim Amount As Single = DisplayWeight(Share / 100 * BatchSize)
            Add_Item(GetSimplestFeedID(Mix.FeedID(i)) & "   (" & Amount.ToString("0.00") & " " & kgORlbs() & " " & Basis & ")", Mix.FeedID(i))
        Next
    End Sub

    Protected Overrides Sub Apply()
        RaiseEvent FeedsReordered(Ordered(Of String)(), Ranks())
    End Sub

End Class
