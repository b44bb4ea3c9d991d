''' <summary>
''' Finds a feed to add to a ration among the farm feeds and the feedbank feeds given, by any
''' part of its name. Picking one raises Feed_Selected with the feed's ID and where it is kept
''' ("FARM" or the feedbank's name). The same dialog is shown again for each add.
''' </summary>
Public Class frmSearchAddRationFeed
    Inherits frmSearchList

    Public Event Feed_Selected(ByVal transferFeedID As String, ByVal Location As String)

    Private FeedIDs As List(Of String)
    Private Locations As List(Of String)

    Public Sub New(ByVal FeedIDs As List(Of String), ByVal Locations As List(Of String))
        Me.FeedIDs = FeedIDs
        Me.Locations = Locations
        Labels = FeedIDs.Select(Function(ID) GetSimplestFeedID(ID)).ToList()
    End Sub

    Public Sub SetUp()
        Start_Search(RM.GetString("Add Feed to Ration"), RM.GetString("Add"))
    End Sub

    Protected Overrides Function Shown_Label(ByVal i As Integer) As String
        Return Labels(i) & "   [" & If(Locations(i) = "FARM", RM.GetString("Farm"), Locations(i)) & "]"
    End Function

    Protected Overrides Sub Picked(ByVal i As Integer)
        RaiseEvent Feed_Selected(FeedIDs(i), Locations(i))
    End Sub

End Class
