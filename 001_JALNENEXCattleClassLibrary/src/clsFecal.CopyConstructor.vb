' Builds a new clsFecal from an existing one so the copy can be changed on its own. Scalar results
' such as intakes, degraded amounts, fraction totals, fatty-acid flows and absorptions are read
' through the source's public properties into this object's backing fields. The feed list and the
' per-fraction hashtables get their own containers holding the source's entries. The FF_ tables
' and Feed_EE_wo_FatModel start empty instead of being copied. Construction ends by turning any
' collected BadInputs text into one headed message line.
Partial Public Class clsFecal

    ''' <summary>
    ''' ExistingFecal must not be Nothing, because its Feeds property is read at once. Each fraction
    ''' hashtable read further down must also be non-null, since calling Clone on Nothing throws a
    ''' NullReferenceException.
    ''' </summary>
    Public Sub New(ByVal ExistingFecal As clsFecal)
        ' BadInputs starts empty, so the check at the end only formats messages added while this
        ' object is being built.
        BadInputs = ""
        Dim f As clsFecal = ExistingFecal

        ' The new list means adding or removing feeds on the copy leaves the source's list
        ' unchanged. The clsFeed entries put into it are the same ones the source holds.
        _Feeds = New List(Of clsFeed)  ' generic list of instanced classes

        If IsNothing(ExistingFecal.Feeds) = False Then
            For Each KeyPairValue As clsFeed In ExistingFecal.Feeds
                Me._Feeds.Add(KeyPairValue)
            Next KeyPairValue
        Else
            ' When the source has no feed list, the copy also has Nothing rather than an empty
            ' list. Code that reads Feeds must keep checking for Nothing on copies too.
            _Feeds = Nothing
        End If

        ' Values come from the source's properties, not its private fields. Whatever a property
        ' getter returns is what ends up stored here.
        _UseFatModel = f.UseFatModel
        _TotalDMFed = f.TotalDMFed
        _Total_FID_RUCA1 = f.Total_FID_RUCA1
        _Total_FID_RUCA2 = f.Total_FID_RUCA2
        _Total_FID_RUCA3 = f.Total_FID_RUCA3
        _Total_FID_RUCA4 = f.Total_FID_RUCA4
        _Total_FID_RUCB1 = f.Total_FID_RUCB1
        _Total_FID_RUCB2 = f.Total_FID_RUCB2
        _Total_FID_RUCB3 = f.Total_FID_RUCB3
        _Total_FID_RUCC = f.Total_FID_RUCC
        _Total_FID_RUPA = f.Total_FID_RUPA
        _Total_FID_RUPB1 = f.Total_FID_RUPB1
        _Total_FID_RUPB2 = f.Total_FID_RUPB2
        _Total_FID_RUPB3 = f.Total_FID_RUPB3
        _Total_FID_RUPC = f.Total_FID_RUPC
        _Total_FID_Ash = f.Total_FID_Ash
        _FC_RE_TP = f.FC_RE_TP
        _FC_RE_CW = f.FC_RE_CW
        _FC_RE_NA = f.FC_RE_NA
        _FC_RE_CHO = f.FC_RE_CHO
        _FC_RE_EE = f.FC_RE_EE
        _FC_RE_Ash = f.FC_RE_Ash
        _NFC_RE_TP = f.NFC_RE_TP
        _NFC_RE_CW = f.NFC_RE_CW
        _NFC_RE_NA = f.NFC_RE_NA
        _NFC_RE_CHO = f.NFC_RE_CHO
        _NFC_RE_EE = f.NFC_RE_EE
        _NFC_RE_Ash = f.NFC_RE_Ash
        _FC_Abs_TP = f.FC_Abs_TP
        _FC_Abs_CW = f.FC_Abs_CW
        _FC_Abs_NA = f.FC_Abs_NA
        _FC_Abs_CHO = f.FC_Abs_CHO
        _FC_Abs_EE = f.FC_Abs_EE
        _FC_Abs_Ash = f.FC_Abs_Ash
        _NFC_Abs_TP = f.NFC_Abs_TP
        _NFC_Abs_CW = f.NFC_Abs_CW
        _NFC_Abs_NA = f.NFC_Abs_NA
        _NFC_Abs_CHO = f.NFC_Abs_CHO
        _NFC_Abs_EE = f.NFC_Abs_EE
        _NFC_Abs_Ash = f.NFC_Abs_Ash
        _Micro_RE_EE = f.Micro_RE_EE
        _Micro_Abs_EE_wo_FatModel = f.Micro_Abs_EE_wo_FatModel
        _Total_Bact_Ash = f.Total_Bact_Ash
        _Feed_Available_Ash = f.Feed_Available_Ash
        _Feed_Digested_Ash = f.Feed_Digested_Ash
        _Micro_Digested_Ash = f.Micro_Digested_Ash

        ' The per-acid flow, absorption and microbial breakdown values are copied one by one like
        ' the scalars above, with no recalculation.
        _C12_0_Flow = f.C12_0_Flow
        _C14_0_Flow = f.C14_0_Flow
        _C16_0_Flow = f.C16_0_Flow
        _C16_1_Flow = f.C16_1_Flow
        _C18_0_Flow = f.C18_0_Flow
        _C18_1_Trans_Flow = f.C18_1_Trans_Flow
        _C18_1_Cis_Flow = f.C18_1_Cis_Flow
        _C18_2_Flow = f.C18_2_Flow
        _C18_3_Flow = f.C18_3_Flow
        _C_Other_Flow = f.C_Other_Flow
        _Glycerol_Flow = f.Glycerol_Flow
        _Pigment_Flow = f.Pigment_Flow
        _C12_0_Abs = f.C12_0_Abs
        _C14_0_Abs = f.C14_0_Abs
        _C16_0_Abs = f.C16_0_Abs
        _C16_1_Abs = f.C16_1_Abs
        _C18_0_Abs = f.C18_0_Abs
        _C18_1_Trans_Abs = f.C18_1_Trans_Abs
        _C18_1_Cis_Abs = f.C18_1_Cis_Abs
        _C18_2_Abs = f.C18_2_Abs
        _C18_3_Abs = f.C18_3_Abs
        _C_Other_Abs = f.C_Other_Abs
        _Glycerol_Abs = f.Glycerol_Abs
        _Pigment_Abs = f.Pigment_Abs
        _Micro_EE_Brk_Flow_C12_0 = f.Micro_EE_Brk_Flow_C12_0
        _Micro_EE_Brk_Flow_C14_0 = f.Micro_EE_Brk_Flow_C14_0
        _Micro_EE_Brk_Flow_C16_0 = f.Micro_EE_Brk_Flow_C16_0
        _Micro_EE_Brk_Flow_C16_1 = f.Micro_EE_Brk_Flow_C16_1
        _Micro_EE_Brk_Flow_C18_0 = f.Micro_EE_Brk_Flow_C18_0
        _Micro_EE_Brk_Flow_C18_1_Trans = f.Micro_EE_Brk_Flow_C18_1_Trans
        _Micro_EE_Brk_Flow_C18_1_Cis = f.Micro_EE_Brk_Flow_C18_1_Cis
        _Micro_EE_Brk_Flow_C18_2 = f.Micro_EE_Brk_Flow_C18_2
        _Micro_EE_Brk_Flow_C18_3 = f.Micro_EE_Brk_Flow_C18_3
        _Micro_EE_Brk_Flow_Other = f.Micro_EE_Brk_Flow_Other
        _Micro_EE_Brk_Flow_Glycerol = f.Micro_EE_Brk_Flow_Glycerol
        _Micro_Abs_C12_0 = f.Micro_Abs_C12_0
        _Micro_Abs_C14_0 = f.Micro_Abs_C14_0
        _Micro_Abs_C16_0 = f.Micro_Abs_C16_0
        _Micro_Abs_C16_1 = f.Micro_Abs_C16_1
        _Micro_Abs_C18_0 = f.Micro_Abs_C18_0
        _Micro_Abs_C18_1_Trans = f.Micro_Abs_C18_1_Trans
        _Micro_Abs_C18_1_Cis = f.Micro_Abs_C18_1_Cis
        _Micro_Abs_C18_2 = f.Micro_Abs_C18_2
        _Micro_Abs_C18_3 = f.Micro_Abs_C18_3
        _Micro_Abs_Other = f.Micro_Abs_Other
        _Micro_Abs_Glycerol = f.Micro_Abs_Glycerol
        _Total_EE_Absorbed = f.Total_EE_Absorbed
        _Micro_Abs_TP = f.Micro_Abs_TP
        _Micro_Abs_CW = f.Micro_Abs_CW
        _Micro_Abs_NA = f.Micro_Abs_NA
        _Micro_Abs_CHO = f.Micro_Abs_CHO
        _Micro_Abs_EE = f.Micro_Abs_EE
        _Micro_Abs_Ash = f.Micro_Abs_Ash
        _Ash_Intake = f.Ash_Intake
        _EE_Intake = f.EE_Intake
        _CHO_Intake = f.CHO_Intake
        _Protein_Intake = f.Protein_Intake
        _Ash_Degraded = f.Ash_Degraded
        _EE_Degraded = f.EE_Degraded
        _CHO_Degraded = f.CHO_Degraded
        _Protein_Degraded = f.Protein_Degraded
        _Misc_Settings = f.Misc_Settings

        _RUCA1 = New Hashtable
        _RUCA2 = New Hashtable
        _RUCA3 = New Hashtable
        _RUCA4 = New Hashtable
        _RUCB1 = New Hashtable
        _RUCB2 = New Hashtable
        _RUCB3 = New Hashtable
        _RUCC = New Hashtable
        _RUPA = New Hashtable
        _RUPB1 = New Hashtable
        _RUPB2 = New Hashtable
        _RUPB3 = New Hashtable
        _RUPC = New Hashtable
        _Ash = New Hashtable
        _FID_RUCA1 = New Hashtable
        _FID_RUCA2 = New Hashtable
        _FID_RUCA3 = New Hashtable
        _FID_RUCA4 = New Hashtable
        _FID_RUCB1 = New Hashtable
        _FID_RUCB2 = New Hashtable
        _FID_RUCB3 = New Hashtable
        _FID_RUCC = New Hashtable
        _FID_RUPA = New Hashtable
        _FID_RUPB1 = New Hashtable
        _FID_RUPB2 = New Hashtable
        _FID_RUPB3 = New Hashtable
        _FID_RUPC = New Hashtable
        _FID_Ash = New Hashtable
        _EE_Escape = New Hashtable
        _EE_Absorbed = New Hashtable

        ' Hashtable.Clone returns a new table with the same keys and values. Adding or removing
        ' keys on the copy does not touch the source's table, but objects stored as values are
        ' shared by both.
        _RUCA1 = f.RUCA1.Clone
        _RUCA1 = f.RUCA1.Clone
        _RUCA2 = f.RUCA2.Clone
        _RUCA3 = f.RUCA3.Clone
        _RUCA4 = f.RUCA4.Clone
        _RUCB1 = f.RUCB1.Clone
        _RUCB2 = f.RUCB2.Clone
        _RUCB3 = f.RUCB3.Clone
        _RUCC = f.RUCC.Clone
        _RUPA = f.RUPA.Clone
        _RUPB1 = f.RUPB1.Clone
        _RUPB2 = f.RUPB2.Clone
        _RUPB3 = f.RUPB3.Clone
        _RUPC = f.RUPC.Clone
        _Ash = f.Ash.Clone
        _FID_RUCA1 = f.FID_RUCA1.Clone
        _FID_RUCA2 = f.FID_RUCA2.Clone
        _FID_RUCA3 = f.FID_RUCA3.Clone
        _FID_RUCA4 = f.FID_RUCA4.Clone
        _FID_RUCB1 = f.FID_RUCB1.Clone
        _FID_RUCB2 = f.FID_RUCB2.Clone
        _FID_RUCB3 = f.FID_RUCB3.Clone
        _FID_RUCC = f.FID_RUCC.Clone
        _FID_RUPA = f.FID_RUPA.Clone
        _FID_RUPB1 = f.FID_RUPB1.Clone
        _FID_RUPB2 = f.FID_RUPB2.Clone
        _FID_RUPB3 = f.FID_RUPB3.Clone
        _FID_RUPC = f.FID_RUPC.Clone
        _FID_Ash = f.FID_Ash.Clone
        _EE_Escape = f.EE_Escape.Clone
        _EE_Absorbed = f.EE_Absorbed.Clone

        ' This only clears the local alias. The caller's ExistingFecal reference is not affected.
        f = Nothing

        ' These tables are not taken from the source. The copy starts with no entries in them
        ' until other code of the class fills them.
        _FF_RUCA1 = New Hashtable
        _FF_RUCA2 = New Hashtable
        _FF_RUCA3 = New Hashtable
        _FF_RUCA4 = New Hashtable
        _FF_RUCB1 = New Hashtable
        _FF_RUCB2 = New Hashtable
        _FF_RUCB3 = New Hashtable
        _FF_RUCC = New Hashtable
        _FF_RUPA = New Hashtable
        _FF_RUPB1 = New Hashtable
        _FF_RUPB2 = New Hashtable
        _FF_RUPB3 = New Hashtable
        _FF_RUPC = New Hashtable
        _FF_Ash = New Hashtable
        _Feed_EE_wo_FatModel = New Hashtable

        ' The header is 25 characters long, so Left never gets a negative length. If BadInputs
        ' held "TotalDMFed, ", the result would be "Incorrect Fecal Inputs:  TotalDMFed" followed
        ' by a line break, because the last two characters are dropped before vbCrLf is added.
        If BadInputs <> "" Then
            BadInputs = ("Incorrect Fecal Inputs:  " & BadInputs)
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf
        End If

    End Sub

End Class
