Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Defaults taken from a feed's per-class settings (default ration amounts and optimizer
''' limits for lactating dairy cows, lactating beef cows, dry cows, replacement heifers,
''' growing/finishing cattle and dual purpose cattle) when a feed is added to a group's ration.
''' </summary>
Module mod_Ration_Defaults

    ''' <summary>
    ''' The class prefix of the feed settings (LDC_DefaultAmt, LDC_Opt_Min, ...) that apply to an
    ''' animal type, or "" for animal types that have none (sheep and goats).
    ''' </summary>
    Private Function Class_Prefix(ByVal AnimalType As String) As String
        Select Case AnimalType
            Case "Lactating Dairy Cow" : Return "LDC"
            Case "Lactating Beef Cow" : Return "LBC"
            Case "Dry Cow" : Return "DC"
            Case "Replacement Heifer" : Return "RH"
            Case "Growing/Finishing" : Return "GF"
            Case "Dual Purpose" : Return "DP"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' The feed's default dry matter amount for the animal type, or 0 when it has none.
    ''' </summary>
    Public Function Get_Default_Ration_DM_Amount(ByVal AnimalType As String, ByVal FeedID As String) As Single
        Dim Feed As Object = FarmDB_Get_Feed(Farm(FeedID))
        Dim Prefix As String = Class_Prefix(AnimalType)
        If Feed Is Nothing OrElse Prefix = "" Then Return 0
        Return CallByName(Feed, Prefix & "_DefaultAmt", CallType.Get)
    End Function

    ''' <summary>
    ''' Default_Opt_Feed_Constraint for a feed of the farm's group CattleName in LocationName.
    ''' </summary>
    Public Function Create_Default_Opt_Feed_Constraint(ByVal LocationName As String, ByVal CattleName As String, ByVal FeedID As String,
                                                       Optional ByVal Cost As Single = 0) As OptimizerFeedConstraint
        Dim AnimalType As String = ""
        If Farm.Locations(LocationName) IsNot Nothing AndAlso Farm.Locations(LocationName).Cattle(CattleName) IsNot Nothing Then
            AnimalType = Farm.Locations(LocationName).Cattle(CattleName).AnimalType
        End If
        Return Default_Opt_Feed_Constraint(AnimalType, FeedID, Cost)
    End Function

    ''' <summary>
    ''' A new optimizer constraint for a feed in a ration: the feed is selected, its limits are
    ''' the feed's optimizer min and max for the animal type, and its cost is Cost, or the feed's
    ''' working price when no cost is given.
    ''' </summary>
    Public Function Default_Opt_Feed_Constraint(ByVal AnimalType As String, ByVal FeedID As String, ByVal Cost As Single) As OptimizerFeedConstraint
        Dim FC As New OptimizerFeedConstraint
        FC.FeedID = FeedID
        FC.Selected = True

        Dim Feed As Object = FarmDB_Get_Feed(Farm(FeedID))
        If Cost > 0 Then
            FC.Cost = Cost
        ElseIf Farm(FeedID).IsComposite AndAlso Not Farm(FeedID).IWP AndAlso Feed IsNot Nothing Then
            ' A mix without its own price takes the price worked out from its feeds.
            FC.Cost = Feed.WorkingPrice
        Else
            FC.Cost = Farm(FeedID).WorkingPrice
        End If

        Dim Prefix As String = Class_Prefix(AnimalType)
        If Feed IsNot Nothing AndAlso Prefix <> "" Then
            FC.MinVal = CallByName(Feed, Prefix & "_Opt_Min", CallType.Get)
            FC.MaxVal = CallByName(Feed, Prefix & "_Opt_Max", CallType.Get)
        End If
        Return FC
    End Function

End Module
