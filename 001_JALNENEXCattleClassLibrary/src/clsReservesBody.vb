' Holds the state of one reserves calculation: the input fields, the result fields and the range
' bounds that the input setters check. Inputs arrive through the constructors, Update or the
' validating properties. Evaluate reads only the underscore input fields and overwrites the result
' fields for cattle, sheep or goat. Callers then read the results through the read-only properties
' or Export. BadInputs is shared by the setters and constructors: a setter appends a message to it
' instead of storing an out-of-range value, and each constructor and Update clears it first.
Partial Public Class clsReserves


    ''' <summary>
    ''' Evaluate matches this against the exact texts Cattle, Sheep and Goat; any other text makes
    ''' Evaluate change nothing.
    ''' </summary>
    Private _Species As String
    Private _BCS9 As Single
    Private _EBW As Single
    Private _Target_BCS9 As Single
    ''' <summary>
    ''' Divisor for every per-day result; zero or less makes Evaluate report those results as zero
    ''' instead of dividing.
    ''' </summary>
    Private _DaysToReachTargetBCS As Single
    ''' <summary>
    ''' Divides the per-day protein change, times 1000, to give the MP results; at zero or below
    ''' those results are zero.
    ''' </summary>
    Private _NP_to_MP As Single
    ''' <summary>
    ''' Eleven slots, indexes 0 to 10; Evaluate reads the slots whose indexes lie in the AA enum
    ''' range from MET to TRP.
    ''' </summary>
    Private _AA_Tissue(10) As Single
    ''' <summary>
    ''' Kept as given; setting it through its property, or appending to it, reruns Evaluate.
    ''' </summary>
    Private _Misc_Settings As String


    Private _EB_Fat_Prop As Single
    Private _EB_Protein_Prop As Single
    Private _EB_Fat As Single
    Private _EB_Protein As Single
    Private _EB_Energy As Single
    Private _EBW_at_BCS5 As Single

    ''' <summary>
    ''' These tables have four slots, but Evaluate fills only indexes 0 to 2 (score plus 0, 1 and
    ''' 2), so slot 3 keeps its default of zero.
    ''' </summary>
    Private _BCS_Gain_BCS9(3) As Single
    Private _BCS_Gain_BCS5(3) As Single
    Private _BCS_Gain_EBW(3) As Single
    Private _BCS_Gain_Fat_Prop(3) As Single
    Private _BCS_Gain_Protein_Prop(3) As Single
    Private _BCS_Gain_Fat(3) As Single
    Private _BCS_Gain_Protein(3) As Single
    Private _BCS_Gain_Energy(3) As Single
    Private _BCS_Gain_EBW_Diff(3) As Single
    Private _BCS_Gain_Fat_Prop_Diff(3) As Single
    Private _BCS_Gain_Protein_Prop_Diff(3) As Single
    Private _BCS_Gain_Fat_Diff(3) As Single
    Private _BCS_Gain_Protein_Diff(3) As Single
    Private _BCS_Gain_Energy_Diff(3) As Single

    ''' <summary>
    ''' Loss tables follow the same layout, with slot i holding score minus i.
    ''' </summary>
    Private _BCS_Loss_BCS9(3) As Single
    Private _BCS_Loss_BCS5(3) As Single
    Private _BCS_Loss_EBW(3) As Single
    Private _BCS_Loss_Fat_Prop(3) As Single
    Private _BCS_Loss_Protein_Prop(3) As Single
    Private _BCS_Loss_Fat(3) As Single
    Private _BCS_Loss_Protein(3) As Single
    Private _BCS_Loss_Energy(3) As Single
    Private _BCS_Loss_EBW_Diff(3) As Single
    Private _BCS_Loss_Fat_Prop_Diff(3) As Single
    Private _BCS_Loss_Protein_Prop_Diff(3) As Single
    Private _BCS_Loss_Fat_Diff(3) As Single
    Private _BCS_Loss_Protein_Diff(3) As Single
    Private _BCS_Loss_Energy_Diff(3) As Single

    ''' <summary>
    ''' Target minus current score; Evaluate uses its absolute value to place both a gain target and
    ''' a loss target, whichever way the real target lies.
    ''' </summary>
    Private _BCS9_Diff As Single
    Private _Target_BCS9_Gain As Single
    Private _Target_BCS5_Gain As Single
    Private _Target_BCS_Gain_EBW As Single
    Private _Target_BCS_Gain_Fat_Prop As Single
    Private _Target_BCS_Gain_Protein_Prop As Single
    Private _Target_BCS_Gain_Fat As Single
    Private _Target_BCS_Gain_Protein As Single
    Private _Target_BCS_Gain_Energy As Single
    Private _Target_BCS_Gain_EBW_Diff As Single
    Private _Target_BCS_Gain_Fat_Prop_Diff As Single
    Private _Target_BCS_Gain_Protein_Prop_Diff As Single
    Private _Target_BCS_Gain_Fat_Diff As Single
    Private _Target_BCS_Gain_Protein_Diff As Single
    Private _Target_BCS_Gain_Energy_Diff As Single
    Private _Target_BCS_Gain_EBW_Diff_PerDay As Single
    Private _Target_BCS_Gain_Fat_Prop_Diff_PerDay As Single
    Private _Target_BCS_Gain_Protein_Prop_Diff_PerDay As Single
    Private _Target_BCS_Gain_Fat_Diff_PerDay As Single
    Private _Target_BCS_Gain_Protein_Diff_PerDay As Single
    Private _Target_BCS_Gain_Energy_Diff_PerDay As Single
    Private _Target_BCS_Gain_MP_Diff_PerDay As Single
    Private _Target_BCS_Gain_Abs_AA(10) As Single

    Private _Target_BCS9_Loss As Single
    Private _Target_BCS5_Loss As Single
    Private _Target_BCS_Loss_EBW As Single
    Private _Target_BCS_Loss_Fat_Prop As Single
    Private _Target_BCS_Loss_Protein_Prop As Single
    Private _Target_BCS_Loss_Fat As Single
    Private _Target_BCS_Loss_Protein As Single
    Private _Target_BCS_Loss_Energy As Single
    Private _Target_BCS_Loss_EBW_Diff As Single
    Private _Target_BCS_Loss_Fat_Prop_Diff As Single
    Private _Target_BCS_Loss_Protein_Prop_Diff As Single
    Private _Target_BCS_Loss_Fat_Diff As Single
    Private _Target_BCS_Loss_Protein_Diff As Single
    Private _Target_BCS_Loss_Energy_Diff As Single
    Private _Target_BCS_Loss_EBW_Diff_PerDay As Single
    Private _Target_BCS_Loss_Fat_Prop_Diff_PerDay As Single
    Private _Target_BCS_Loss_Protein_Prop_Diff_PerDay As Single
    Private _Target_BCS_Loss_Fat_Diff_PerDay As Single
    Private _Target_BCS_Loss_Protein_Diff_PerDay As Single
    Private _Target_BCS_Loss_Energy_Diff_PerDay As Single
    Private _Target_BCS_Loss_MP_Diff_PerDay As Single
    Private _Target_BCS_Loss_Rel_AA(10) As Single

#Region "Protective Input Variables"
    ''' <summary>
    ''' Collects one message per rejected input, each ending in a comma and a space that the
    ''' constructors trim.
    ''' </summary>
    Private BadInputs As String = ""
    ''' <summary>
    ''' Only values strictly below a MIN or strictly above a MAX are rejected, so 0 and 100000
    ''' themselves are accepted.
    ''' </summary>
    Private BCS9_MIN As Single = 0
    Private BCS9_MAX As Single = 100000
    Private EBW_MIN As Single = 0
    Private EBW_MAX As Single = 100000
    Private Target_BCS9_MIN As Single = 0
    Private Target_BCS9_MAX As Single = 100000
    Private DaysToReachTargetBCS_MIN As Single = 0
    Private DaysToReachTargetBCS_MAX As Single = 100000
    Private NP_to_MP_MIN As Single = 0
    Private NP_to_MP_MAX As Single = 100000
    Private AA_Tissue_MIN As Single = 0
    Private AA_Tissue_MAX As Single = 100000
#End Region

End Class
