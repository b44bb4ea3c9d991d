' Builds a clsLowerTract from an existing one. Flag, digestibility and rate values are assigned
' across directly, and the three amino-acid composition arrays are copied element by element into
' this instance's own arrays. The feed list is rebuilt as a new list holding the same feed
' objects. Each intermediate keyed table in the source is shallow-cloned, while a second, larger
' set of tables is always created empty, so the copy carries those inputs and intermediate values
' but none of the later results. The last step prefixes and trims any BadInputs text.
Option Strict Off
Option Explicit On

Partial Public Class clsLowerTract
    ''' <summary>
    ''' Every value is read through ExistingLT's members inside the With block, so passing Nothing
    ''' fails with a NullReferenceException at the first access. Option Strict Off at the top of the
    ''' file lets the Object returned by each Clone call below be stored in a Hashtable field
    ''' without an explicit cast.
    ''' </summary>
    Public Sub New(ByVal ExistingLT As clsLowerTract)
        With ExistingLT
            ' MyClass. names this instance's own fields, while each leading-dot expression on the
            ' right reads from ExistingLT through the With block.
            MyClass._UseBactAshAdjust = .UseBactAshAdjust
            MyClass._UseFatModel = .UseFatModel
            MyClass._UseAvgBactAAComp = .UseAvgBactAAComp
            ' CopyTo writes into this instance's existing array instead of replacing it. The
            ' destination must therefore already exist and be at least as long as the source, or
            ' the call throws.
            .AA_CW_Comp.CopyTo(_AA_CW_Comp, 0)
            .AA_NCW_Comp.CopyTo(_AA_NCW_Comp, 0)
            .AA_Avg_Bact_Comp.CopyTo(_AA_Avg_Bact_Comp, 0)
            MyClass._AA_CW_Digestibility = .AA_CW_Digestibility
            MyClass._AA_NCW_Digestibility = .AA_NCW_Digestibility
            ' A new list is always created, so a source whose Feeds is Nothing or empty gives an
            ' empty list here rather than Nothing. Only the list is new: the clsFeed objects it
            ' holds are the same ones the source refers to.
            _Feeds = New List(Of clsFeed)
            If Not .Feeds Is Nothing Then
                If .Feeds.Count > 0 Then
                    ' Entries are fetched through ExistingLT.Item(i), and the loop runs from 0 to
                    ' Feeds.Count - 1. The source's Feeds count therefore fixes how many feeds are
                    ' taken, for example 0, 1 and 2 when it holds three.
                    For i As Integer = 0 To .Feeds.Count - 1
                        _Feeds.Add(.Item(i))
                    Next
                End If
            End If
            ' The per-fatty-acid values, C12:0 through C18:3 plus Other, are assigned one line
            ' each. Nothing copies them in a loop, so a new fatty-acid field needs its own line
            ' here.
            MyClass._Rumen_FFA_Digestibility_C12_0 = .Rumen_FFA_Digestibility_C12_0
            MyClass._Rumen_FFA_Digestibility_C14_0 = .Rumen_FFA_Digestibility_C14_0
            MyClass._Rumen_FFA_Digestibility_C16_0 = .Rumen_FFA_Digestibility_C16_0
            MyClass._Rumen_FFA_Digestibility_C16_1 = .Rumen_FFA_Digestibility_C16_1
            MyClass._Rumen_FFA_Digestibility_C18_0 = .Rumen_FFA_Digestibility_C18_0
            MyClass._Rumen_FFA_Digestibility_C18_1_Trans = .Rumen_FFA_Digestibility_C18_1_Trans
            MyClass._Rumen_FFA_Digestibility_C18_1_Cis = .Rumen_FFA_Digestibility_C18_1_Cis
            MyClass._Rumen_FFA_Digestibility_C18_2 = .Rumen_FFA_Digestibility_C18_2
            MyClass._Rumen_FFA_Digestibility_C18_3 = .Rumen_FFA_Digestibility_C18_3
            MyClass._Rumen_FFA_Digestibility_Other = .Rumen_FFA_Digestibility_Other
            MyClass._ID_Glycerol = .ID_Glycerol
            MyClass._ID_Pigment = .ID_Pigment
            ' The FC_, Micro_ and NFC_ groups are plain assignments of the source's current
            ' values. The copy starts from the same figures without recalculating them.
            MyClass._FC_RE_TP = .FC_RE_TP
            MyClass._FC_RE_CW = .FC_RE_CW
            MyClass._FC_RE_NA = .FC_RE_NA
            MyClass._FC_RE_Sugar = .FC_RE_Sugar
            MyClass._FC_RE_StarchLike = .FC_RE_StarchLike
            MyClass._FC_RE_CHO = .FC_RE_CHO
            MyClass._FC_RE_EE = .FC_RE_EE
            MyClass._FC_RE_Ash = .FC_RE_Ash
            MyClass._Micro_RE_TP = .Micro_RE_TP
            MyClass._Micro_RE_CW = .Micro_RE_CW
            MyClass._Micro_RE_Ash = .Micro_RE_Ash
            MyClass._NFC_RE_TP = .NFC_RE_TP
            MyClass._NFC_RE_CW = .NFC_RE_CW
            MyClass._NFC_RE_NA = .NFC_RE_NA
            MyClass._NFC_RE_Sugar = .NFC_RE_Sugar
            MyClass._NFC_RE_StarchLike = .NFC_RE_StarchLike
            MyClass._NFC_RE_CHO = .NFC_RE_CHO
            MyClass._NFC_RE_EE = .NFC_RE_EE
            MyClass._NFC_RE_Ash = .NFC_RE_Ash
            MyClass._FC_ID_TP = .FC_ID_TP
            MyClass._NFC_ID_TP = .NFC_ID_TP
            MyClass._FC_ID_BNA = .FC_ID_BNA
            MyClass._NFC_ID_BNA = .NFC_ID_BNA
            MyClass._FC_ID_CW = .FC_ID_CW
            MyClass._NFC_ID_CW = .NFC_ID_CW
            MyClass._FC_ID_CHO = .FC_ID_CHO
            MyClass._NFC_ID_CHO = .NFC_ID_CHO
            MyClass._FC_ID_Fat = .FC_ID_Fat
            MyClass._NFC_ID_Fat = .NFC_ID_Fat
            MyClass._FC_ID_Ash = .FC_ID_Ash
            MyClass._NFC_ID_Ash = .NFC_ID_Ash
            MyClass._Total_Feed_Ash = .Total_Feed_Ash
            MyClass._Total_Feed_Ash_wo_CLFs = .Total_Feed_Ash_wo_CLFs
            MyClass._Feed_ID_Ash = .Feed_ID_Ash
            ' Misc_Settings is assigned, not duplicated. Whether both instances then share one
            ' object depends on its type.
            MyClass._Misc_Settings = .Misc_Settings
            ' These empty tables are replaced by the clones assigned further down, so the contents
            ' that remain come from the source. The two steps must stay in this order, or the
            ' clones would be overwritten with empty tables.
            MyClass._RUCA1 = New Hashtable
            MyClass._RUCA2 = New Hashtable
            MyClass._RUCA3 = New Hashtable
            MyClass._RUCA4 = New Hashtable
            MyClass._RUCB1 = New Hashtable
            MyClass._RUCB2 = New Hashtable
            MyClass._RUCB3 = New Hashtable
            MyClass._RUCC = New Hashtable

            MyClass._RUPA = New Hashtable
            MyClass._RUPB1 = New Hashtable
            MyClass._RUPB2 = New Hashtable
            MyClass._RUPB3 = New Hashtable
            MyClass._RUPC = New Hashtable

            MyClass._Ash = New Hashtable
            MyClass._EE_Intake = New Hashtable
            MyClass._EE_Rumen_Degraded = New Hashtable
            MyClass._kp = New Hashtable
            MyClass._Lipolysis = New Hashtable

            MyClass._FAI_C12_0 = New Hashtable
            MyClass._FAI_C14_0 = New Hashtable
            MyClass._FAI_C16_0 = New Hashtable
            MyClass._FAI_C16_1 = New Hashtable
            MyClass._FAI_C18_0 = New Hashtable
            MyClass._FAI_C18_1_Trans = New Hashtable
            MyClass._FAI_C18_1_Cis = New Hashtable
            MyClass._FAI_C18_2 = New Hashtable
            MyClass._FAI_C18_3 = New Hashtable
            MyClass._FAI_Other = New Hashtable

            MyClass._FFA_Duodenal_C12_0 = New Hashtable
            MyClass._FFA_Duodenal_C14_0 = New Hashtable
            MyClass._FFA_Duodenal_C16_0 = New Hashtable
            MyClass._FFA_Duodenal_C16_1 = New Hashtable
            MyClass._FFA_Duodenal_C18_0 = New Hashtable
            MyClass._FFA_Duodenal_C18_1_Trans = New Hashtable
            MyClass._FFA_Duodenal_C18_1_Cis = New Hashtable
            MyClass._FFA_Duodenal_C18_2 = New Hashtable
            MyClass._FFA_Duodenal_C18_3 = New Hashtable
            MyClass._FFA_Duodenal_Other = New Hashtable
            MyClass._FFA_Duodenal = New Hashtable

            MyClass._Glycerol_Intake = New Hashtable
            MyClass._Glycerol_Degraded = New Hashtable
            MyClass._Pigment_Intake = New Hashtable
            MyClass._Pigment_Degraded = New Hashtable

            ' Hashtable.Clone makes a shallow copy: a new table with the same keys and values.
            ' Adding or removing keys in one instance does not touch the other, but any
            ' reference-type value stored in a table is shared by both. If a source table is
            ' Nothing, the Clone call throws.
            MyClass._RUCA1 = .RUCA1.Clone
            MyClass._RUCA2 = .RUCA2.Clone
            MyClass._RUCA3 = .RUCA3.Clone
            MyClass._RUCA4 = .RUCA4.Clone
            MyClass._RUCB1 = .RUCB1.Clone
            MyClass._RUCB2 = .RUCB2.Clone
            MyClass._RUCB3 = .RUCB3.Clone
            MyClass._RUCC = .RUCC.Clone
            MyClass._RUPA = .RUPA.Clone
            MyClass._RUPB1 = .RUPB1.Clone
            MyClass._RUPB2 = .RUPB2.Clone
            MyClass._RUPB3 = .RUPB3.Clone
            MyClass._RUPC = .RUPC.Clone
            MyClass._Ash = .Ash.Clone
            MyClass._EE_Intake = .EE_Intake.Clone
            MyClass._EE_Rumen_Degraded = .EE_Rumen_Degraded.Clone
            MyClass._kp = .kp.Clone
            MyClass._Lipolysis = .Lipolysis.Clone
            MyClass._FAI_C12_0 = .FAI_C12_0.Clone
            MyClass._FAI_C14_0 = .FAI_C14_0.Clone
            MyClass._FAI_C16_0 = .FAI_C16_0.Clone
            MyClass._FAI_C16_1 = .FAI_C16_1.Clone
            MyClass._FAI_C18_0 = .FAI_C18_0.Clone
            MyClass._FAI_C18_1_Trans = .FAI_C18_1_Trans.Clone
            MyClass._FAI_C18_1_Cis = .FAI_C18_1_Cis.Clone
            MyClass._FAI_C18_2 = .FAI_C18_2.Clone
            MyClass._FAI_C18_3 = .FAI_C18_3.Clone
            MyClass._FAI_Other = .FAI_Other.Clone
            MyClass._FFA_Duodenal_C12_0 = .FFA_Duodenal_C12_0.Clone
            MyClass._FFA_Duodenal_C14_0 = .FFA_Duodenal_C14_0.Clone
            MyClass._FFA_Duodenal_C16_0 = .FFA_Duodenal_C16_0.Clone
            MyClass._FFA_Duodenal_C16_1 = .FFA_Duodenal_C16_1.Clone
            MyClass._FFA_Duodenal_C18_0 = .FFA_Duodenal_C18_0.Clone
            MyClass._FFA_Duodenal_C18_1_Trans = .FFA_Duodenal_C18_1_Trans.Clone
            MyClass._FFA_Duodenal_C18_1_Cis = .FFA_Duodenal_C18_1_Cis.Clone
            MyClass._FFA_Duodenal_C18_2 = .FFA_Duodenal_C18_2.Clone
            MyClass._FFA_Duodenal_C18_3 = .FFA_Duodenal_C18_3.Clone
            MyClass._FFA_Duodenal_Other = .FFA_Duodenal_Other.Clone
            ' The combined FFA_Duodenal table is cloned alongside the ten per-acid tables, so the
            ' copy keeps whatever those tables held in the source.
            MyClass._FFA_Duodenal = .FFA_Duodenal.Clone
            MyClass._Glycerol_Intake = .Glycerol_Intake.Clone
            MyClass._Glycerol_Degraded = .Glycerol_Degraded.Clone
            MyClass._Pigment_Intake = .Pigment_Intake.Clone
            MyClass._Pigment_Degraded = .Pigment_Degraded.Clone
        End With

        'Create all the empty hashtables:
        MyClass._FID_RUCA1 = New Hashtable
        ' None of the tables from here on are read from ExistingLT. Whatever the source held in
        ' them is not carried over, and the copy starts with each one empty.
        MyClass._FID_RUCA2 = New Hashtable
        MyClass._FID_RUCA3 = New Hashtable
        MyClass._FID_RUCA4 = New Hashtable
        MyClass._FID_RUCB1 = New Hashtable
        MyClass._FID_RUCB2 = New Hashtable
        MyClass._FID_RUCB3 = New Hashtable
        MyClass._FID_RUCC = New Hashtable

        MyClass._FID_RUPA = New Hashtable
        MyClass._FID_RUPB1 = New Hashtable
        MyClass._FID_RUPB2 = New Hashtable
        MyClass._FID_RUPB3 = New Hashtable
        MyClass._FID_RUPC = New Hashtable

        MyClass._FID_Ash = New Hashtable
        ' EE_Escape and EE_Absorbed start empty even though EE_Intake and EE_Rumen_Degraded were
        ' cloned above.
        MyClass._EE_Escape = New Hashtable
        MyClass._EE_Absorbed = New Hashtable
        ' The FeedDuodenal_, Duodenal_, FeedAbsorbed_, FFA_Absorbed_ and Absorbed_ groups each
        ' have one table per fatty acid in the same order as above, plus one extra table (_TFA or
        ' _FA). Each group therefore has eleven tables, and a new acid needs a line in every
        ' group.
        MyClass._FeedDuodenal_C12_0 = New Hashtable
        MyClass._FeedDuodenal_C14_0 = New Hashtable
        MyClass._FeedDuodenal_C16_0 = New Hashtable
        MyClass._FeedDuodenal_C16_1 = New Hashtable
        MyClass._FeedDuodenal_C18_0 = New Hashtable
        MyClass._FeedDuodenal_C18_1_Trans = New Hashtable
        MyClass._FeedDuodenal_C18_1_Cis = New Hashtable
        MyClass._FeedDuodenal_C18_2 = New Hashtable
        MyClass._FeedDuodenal_C18_3 = New Hashtable
        MyClass._FeedDuodenal_Other = New Hashtable
        MyClass._FeedDuodenal_TFA = New Hashtable
        MyClass._Duodenal_C12_0 = New Hashtable
        MyClass._Duodenal_C14_0 = New Hashtable
        MyClass._Duodenal_C16_0 = New Hashtable
        MyClass._Duodenal_C16_1 = New Hashtable
        MyClass._Duodenal_C18_0 = New Hashtable
        MyClass._Duodenal_C18_1_Trans = New Hashtable
        MyClass._Duodenal_C18_1_Cis = New Hashtable
        MyClass._Duodenal_C18_2 = New Hashtable
        MyClass._Duodenal_C18_3 = New Hashtable
        MyClass._Duodenal_Other = New Hashtable
        MyClass._Duodenal_FA = New Hashtable
        ' Glycerol and Pigment start empty here, unlike the Glycerol_ and Pigment_ intake and
        ' degraded tables cloned above.
        MyClass._Glycerol = New Hashtable
        MyClass._Pigment = New Hashtable
        MyClass._FeedAbsorbed_C12_0 = New Hashtable
        MyClass._FeedAbsorbed_C14_0 = New Hashtable
        MyClass._FeedAbsorbed_C16_0 = New Hashtable
        MyClass._FeedAbsorbed_C16_1 = New Hashtable
        MyClass._FeedAbsorbed_C18_0 = New Hashtable
        MyClass._FeedAbsorbed_C18_1_Trans = New Hashtable
        MyClass._FeedAbsorbed_C18_1_Cis = New Hashtable
        MyClass._FeedAbsorbed_C18_2 = New Hashtable
        MyClass._FeedAbsorbed_C18_3 = New Hashtable
        MyClass._FeedAbsorbed_Other = New Hashtable
        MyClass._FeedAbsorbed_FA = New Hashtable
        MyClass._FFA_Absorbed_C12_0 = New Hashtable
        MyClass._FFA_Absorbed_C14_0 = New Hashtable
        MyClass._FFA_Absorbed_C16_0 = New Hashtable
        MyClass._FFA_Absorbed_C16_1 = New Hashtable
        MyClass._FFA_Absorbed_C18_0 = New Hashtable
        MyClass._FFA_Absorbed_C18_1_Trans = New Hashtable
        MyClass._FFA_Absorbed_C18_1_Cis = New Hashtable
        MyClass._FFA_Absorbed_C18_2 = New Hashtable
        MyClass._FFA_Absorbed_C18_3 = New Hashtable
        MyClass._FFA_Absorbed_Other = New Hashtable
        MyClass._FFA_Absorbed_FA = New Hashtable
        MyClass._Absorbed_C12_0 = New Hashtable
        MyClass._Absorbed_C14_0 = New Hashtable
        MyClass._Absorbed_C16_0 = New Hashtable
        MyClass._Absorbed_C16_1 = New Hashtable
        MyClass._Absorbed_C18_0 = New Hashtable
        MyClass._Absorbed_C18_1_Trans = New Hashtable
        MyClass._Absorbed_C18_1_Cis = New Hashtable
        MyClass._Absorbed_C18_2 = New Hashtable
        MyClass._Absorbed_C18_3 = New Hashtable
        MyClass._Absorbed_Other = New Hashtable
        MyClass._Absorbed_FA = New Hashtable
        MyClass._Glycerol_Absorbed = New Hashtable
        MyClass._Pigment_Absorbed = New Hashtable
        ' The amino-acid tables come in two parallel sets of ten, _Flow and _Abs, covering the
        ' same amino acids in the same order. Both sets start empty in the copy.
        MyClass._Feed_MET_Flow = New Hashtable
        MyClass._Feed_LYS_Flow = New Hashtable
        MyClass._Feed_ARG_Flow = New Hashtable
        MyClass._Feed_THR_Flow = New Hashtable
        MyClass._Feed_LEU_Flow = New Hashtable
        MyClass._Feed_ILE_Flow = New Hashtable
        MyClass._Feed_VAL_Flow = New Hashtable
        MyClass._Feed_HIS_Flow = New Hashtable
        MyClass._Feed_PHE_Flow = New Hashtable
        MyClass._Feed_TRP_Flow = New Hashtable
        MyClass._Feed_MET_Abs = New Hashtable
        MyClass._Feed_LYS_Abs = New Hashtable
        MyClass._Feed_ARG_Abs = New Hashtable
        MyClass._Feed_THR_Abs = New Hashtable
        MyClass._Feed_LEU_Abs = New Hashtable
        MyClass._Feed_ILE_Abs = New Hashtable
        MyClass._Feed_VAL_Abs = New Hashtable
        MyClass._Feed_HIS_Abs = New Hashtable
        MyClass._Feed_PHE_Abs = New Hashtable
        MyClass._Feed_TRP_Abs = New Hashtable

        ' BadInputs is only reshaped when it already has text. An empty value stays empty, so a
        ' clean copy reports nothing.
        If MyClass.BadInputs <> "" Then
            MyClass.BadInputs = "Incorrect Lower Tract Inputs:  " & MyClass.BadInputs
            ' The prefix is added before trimming, so the string is always longer than two
            ' characters and Left never gets a negative length. For example, "abc, " becomes
            ' "Incorrect Lower Tract Inputs:  abc, ", then loses its last two characters and ends
            ' with a new line.
            MyClass.BadInputs = Microsoft.VisualBasic.Left(MyClass.BadInputs, MyClass.BadInputs.Length - 2) & vbNewLine
        End If
    End Sub

End Class
