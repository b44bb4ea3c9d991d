''' <summary>
''' Report rows for the amino acids (one row per amino acid), built in clsCR_Cattle from the
''' animal's GIT, lower tract and reserves values, in the order MET, LYS, ARG, THR, LEU, ILE, VAL,
''' HIS, PHE, TRP.
''' </summary>
Public Structure CR_AA_Reqs_Balance

    Public Property AA As String
    Public Property AA_to_MP As Single
    Public Property AA_per_Req As Single
    Public Property AA_MP_Balance As Single
    Public Property AA_MP_Req As Single
    Public Property AA_Abs As Single
    Public Property Target_BCS_Loss_Rel_AA As Single
    Public Property AA_NCW_Abs As Single
    Public Property AA_Feed_Abs As Single
    Public Property AA_Flow As Single
    Public Property AA_Bact_Flow As Single
    Public Property AA_Feed_Flow As Single
    Public Property AA_MP_per_ME As Single
    Public Property AA_Target As Single

    ''' <summary>
    ''' Arguments are positional: the label, then thirteen Single values in the order of the
    ''' properties above. Swapping two Singles still compiles, so callers must keep this order.
    ''' </summary>
    Public Sub New(ByVal AA As String, ByVal AA_to_MP As Single, ByVal AA_per_Req As Single, ByVal AA_MP_Balance As Single, ByVal AA_MP_Req As Single, ByVal AA_Abs As Single, ByVal Target_BCS_Loss_Rel_AA As Single, ByVal AA_NCW_Abs As Single, ByVal AA_Feed_Abs As Single, ByVal AA_Flow As Single, ByVal AA_Bact_Flow As Single, ByVal AA_Feed_Flow As Single, ByVal AA_MP_per_ME As Single, ByVal AA_Target As Single)
        Me.AA = AA
        Me.AA_to_MP = AA_to_MP
        Me.AA_per_Req = AA_per_Req
        Me.AA_MP_Balance = AA_MP_Balance
        Me.AA_MP_Req = AA_MP_Req
        Me.AA_Abs = AA_Abs
        Me.Target_BCS_Loss_Rel_AA = Target_BCS_Loss_Rel_AA
        Me.AA_NCW_Abs = AA_NCW_Abs
        Me.AA_Feed_Abs = AA_Feed_Abs
        Me.AA_Flow = AA_Flow
        Me.AA_Bact_Flow = AA_Bact_Flow
        Me.AA_Feed_Flow = AA_Feed_Flow
        Me.AA_MP_per_ME = AA_MP_per_ME
        Me.AA_Target = AA_Target
    End Sub

End Structure

''' <summary>
''' Per-acid flow row with the same label column as CR_AA_Reqs_Balance. Being a Structure, it is
''' copied on assignment, so changing a property of a copy leaves the stored row as it was.
''' </summary>
Public Structure CR_AA_Flows

    Public Property AA As String
    Public Property AA_CW_Flow As Single
    Public Property AA_NCW_Flow As Single
    Public Property AA_Bact_Flow As Single
    Public Property AA_Feed_Flow As Single
    Public Property AA_Flow As Single

    ''' <summary>
    ''' The five Singles follow the property order: CW, NCW, bacterial, feed, then AA_Flow. A
    ''' swapped pair compiles silently.
    ''' </summary>
    Public Sub New(ByVal AA As String, ByVal AA_CW_Flow As Single, ByVal AA_NCW_Flow As Single, ByVal AA_Bact_Flow As Single, ByVal AA_Feed_Flow As Single, ByVal AA_Flow As Single)
        Me.AA = AA
        Me.AA_CW_Flow = AA_CW_Flow
        Me.AA_NCW_Flow = AA_NCW_Flow
        Me.AA_Bact_Flow = AA_Bact_Flow
        Me.AA_Feed_Flow = AA_Feed_Flow
        Me.AA_Flow = AA_Flow
    End Sub

End Structure

''' <summary>
''' Digestibility counterpart of CR_AA_Flows, with the same label and the same five source columns
''' in the same order, so a row of each can be matched by AA.
''' </summary>
Public Structure CR_AA_Digestibilities

    Public Property AA As String
    Public Property AA_CW_Abs As Single
    Public Property AA_NCW_Abs As Single
    Public Property AA_Bact_Abs As Single
    Public Property AA_Feed_Abs As Single
    Public Property AA_Abs As Single

    ''' <summary>
    ''' The same positional rule as the other constructors applies here, so the Singles must follow
    ''' the property order.
    ''' </summary>
    Public Sub New(ByVal AA As String, ByVal AA_CW_Abs As Single, ByVal AA_NCW_Abs As Single, ByVal AA_Bact_Abs As Single, ByVal AA_Feed_Abs As Single, ByVal AA_Abs As Single)
        Me.AA = AA
        Me.AA_CW_Abs = AA_CW_Abs
        Me.AA_NCW_Abs = AA_NCW_Abs
        Me.AA_Bact_Abs = AA_Bact_Abs
        Me.AA_Feed_Abs = AA_Feed_Abs
        Me.AA_Abs = AA_Abs
    End Sub

End Structure
