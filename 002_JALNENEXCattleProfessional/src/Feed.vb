''' <summary>
''' Holds a feed's name, source, source ID and mill ID; the constructor assigns none directly but
''' passes the feed ID and all four fields to Get_Feed_ID_Factors.
''' </summary>
Public Structure Feed
    Public FeedName As String
    Public Source As String
    Public SourceID As String
    Public Mill_ID As String
    Public Sub New(FeedID As String)
        Get_Feed_ID_Factors(FeedID, FeedName, Source, SourceID, Mill_ID)
    End Sub
End Structure
