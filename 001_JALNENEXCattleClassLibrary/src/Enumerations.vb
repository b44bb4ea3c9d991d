''' <summary>
''' Defines shared types. AA numbers ten amino acids 0 to 9 in declared order. Two structures carry
''' a feed's ID, a selection flag and min/max bounds, and the optimizer one adds a cost.
''' OptimizerSettings groups the settings of an optimizer run.
''' </summary>
Public Enum AA
    MET '0
    LYS '1
    ARG '2
    THR '3
    LEU '4
    ILE '5
    VAL '6
    HIS '7
    PHE '8
    TRP '9
End Enum

Public Structure OptimizerFeedConstraint
    Public FeedID As String
    Public Selected As Boolean
    Public Cost As Single
    Public MinVal As Single
    Public MaxVal As Single
End Structure

Public Structure MixFeedConstraint
    Public FeedID As String
    Public Selected As Boolean
    Public MinVal As Single
    Public MaxVal As Single
End Structure

Public Structure OptimizerSettings
    Public OptType As String
    Public SearchType As String
    Public NumSolutions As Integer
    Public PenaltyFunction As String
    Public PopulationSize As Integer
    Public MutationRate As Single
    Public PenaltyFunctionC1 As Integer
    Public PenaltyFunctionC2 As Integer
    Public ResultsInDM As Boolean
End Structure
