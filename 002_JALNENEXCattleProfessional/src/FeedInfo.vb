''' <summary>
''' Groups five feed descriptors, and ID joins them in declared order with hyphens into one text
''' key.
''' </summary>
Public Structure FeedInfo
  Public Name As String
  Public Source As String
  Public SourceID As String
  Public Mill_ID As String
  Public FeedLocation As String
  Public Function ID() As String
    Return Name & "-" & Source & "-" & SourceID & "-" & Mill_ID & "-" & FeedLocation
  End Function
End Structure
