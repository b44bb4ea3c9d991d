' Builds a gastrointestinal-tract calculation object from a ration, animal settings and a long
' list of model coefficients, and runs the whole calculation while it is being constructed. The
' constructor copies the feed and dry-matter dictionaries and derives the DM and as-fed totals
' from them. It then copies the optional water sample, stores every coefficient, creates one empty
' Hashtable per tracked item and formats BadInputs. Finally it computes pools for each feed, then
' drinking water pools, then calls Evaluate. The MIN/MAX fields give a numeric range for each
' coefficient input, and BadInputs must be cleared first and formatted only after every input is
' assigned.
Option Strict On

Partial Public Class clsGIT
    ''' <summary>
    ''' Each array declared on these lines has upper bound 10, so it holds 11 Single values at
    ''' indices 0 through 10, all zero until something writes them.
    ''' </summary>
    Private _AA_CW_Comp(10) As Single
    Private _AA_NCW_Comp(10) As Single
    Private _AA_Avg_Bact_Comp(10) As Single
    Private _AA_to_MP(10) As Single
    Private _AA_to_EAA(10) As Single
    ''' <summary>
    ''' Public text that callers can read once New returns. New empties it on entry and, if it is
    ''' non-empty after all inputs are stored, rewrites it as a single prefixed line ending in CRLF.
    ''' </summary>
    Public BadInputs As String = ""

    '----input limits----
    Private Fat_TDN_Constant_MIN As Single = 0
    ''' <summary>
    ''' Together with the _MIN line above, this starts the range block: each input has a _MIN and a
    ''' _MAX field named after it, and every pair in this block holds the same values, 0 and 100000,
    ''' so tightening one input's range means editing only its own pair.
    ''' </summary>
    Private Fat_TDN_Constant_MAX As Single = 100000
    Private DE_Constant_MIN As Single = 0
    Private DE_Constant_MAX As Single = 100000
    Private ME_LactDairy_Constant_MIN As Single = 0
    Private ME_LactDairy_Constant_MAX As Single = 100000
    Private ME_LactNonDairy_Constant_MIN As Single = 0
    Private ME_LactNonDairy_Constant_MAX As Single = 100000
    Private NE_Lact_Constant_MIN As Single = 0
    Private NE_Lact_Constant_MAX As Single = 100000
    Private FBW_MIN As Single = 0
    Private FBW_MAX As Single = 100000
    Private kmFC_MIN As Single = 0
    Private kmFC_MAX As Single = 100000
    Private kmNFC_MIN As Single = 0
    Private kmNFC_MAX As Single = 100000
    Private YldFC_Default_MIN As Single = 0
    Private YldFC_Default_MAX As Single = 100000
    Private YldNFC_Default_MIN As Single = 0
    Private YldNFC_Default_MAX As Single = 100000
    Private N_Feed_Constant_MIN As Single = 0
    Private N_Feed_Constant_MAX As Single = 100000
    Private N_Micro_Constant_MIN As Single = 0
    Private N_Micro_Constant_MAX As Single = 100000
    Private FC_Micro_CP_MIN As Single = 0
    Private FC_Micro_CP_MAX As Single = 100000
    Private NFC_Micro_CP_MIN As Single = 0
    Private NFC_Micro_CP_MAX As Single = 100000
    Private Denovo_C16_0_FtCHO_MIN As Single = 0
    Private Denovo_C16_0_FtCHO_MAX As Single = 100000
    Private Denovo_C16_0_RumenFA_MIN As Single = 0
    Private Denovo_C16_0_RumenFA_MAX As Single = 100000
    Private Denovo_C16_1_FtCHO_MIN As Single = 0
    Private Denovo_C16_1_FtCHO_MAX As Single = 100000
    Private Denovo_C16_1_RumenFA_MIN As Single = 0
    Private Denovo_C16_1_RumenFA_MAX As Single = 100000
    Private Denovo_C18_0_FtCHO_MIN As Single = 0
    Private Denovo_C18_0_FtCHO_MAX As Single = 100000
    Private Denovo_C18_0_RumenFA_MIN As Single = 0
    Private Denovo_C18_0_RumenFA_MAX As Single = 100000
    Private Denovo_Other_FtCHO_MIN As Single = 0
    Private Denovo_Other_FtCHO_MAX As Single = 100000
    Private Denovo_Other_RumenFA_MIN As Single = 0
    Private Denovo_Other_RumenFA_MAX As Single = 100000
    Private Kb161_A_MIN As Single = 0
    Private Kb161_A_MAX As Single = 100000
    Private Kb161_B_MIN As Single = 0
    Private Kb161_B_MAX As Single = 100000
    Private Kb181_Trans_A_MIN As Single = 0
    Private Kb181_Trans_A_MAX As Single = 100000
    Private Kb181_Trans_B_MIN As Single = 0
    Private Kb181_Trans_B_MAX As Single = 100000
    Private Kb181_Cis_A_MIN As Single = 0
    Private Kb181_Cis_A_MAX As Single = 100000
    Private Kb181_Cis_B_MIN As Single = 0
    Private Kb181_Cis_B_MAX As Single = 100000
    Private Kb182_A_MIN As Single = 0
    Private Kb182_A_MAX As Single = 100000
    Private Kb182_B_MIN As Single = 0
    Private Kb182_B_MAX As Single = 100000
    Private Kb183_A_MIN As Single = 0
    Private Kb183_A_MAX As Single = 100000
    Private Kb183_B_MIN As Single = 0
    Private Kb183_B_MAX As Single = 100000
    Private Glycerol_Rumen_kd_MIN As Single = 0
    Private Glycerol_Rumen_kd_MAX As Single = 100000
    Private Pigment_Rumen_kd_MIN As Single = 0
    Private Pigment_Rumen_kd_MAX As Single = 100000
    Private AA_CW_Comp_MIN As Single = 0
    Private AA_CW_Comp_MAX As Single = 100000
    Private AA_NCW_Comp_MIN As Single = 0
    Private AA_NCW_Comp_MAX As Single = 100000
    Private AA_Avg_Bact_Comp_MIN As Single = 0
    Private AA_Avg_Bact_Comp_MAX As Single = 100000
    Private AA_CW_Digestibility_MIN As Single = 0
    Private AA_CW_Digestibility_MAX As Single = 100000
    Private AA_NCW_Digestibility_MIN As Single = 0
    Private AA_NCW_Digestibility_MAX As Single = 100000
    Private Rumen_FFA_Digestibility_C12_0_MIN As Single = 0
    Private Rumen_FFA_Digestibility_C12_0_MAX As Single = 100000
    Private Rumen_FFA_Digestibility_C14_0_MIN As Single = 0
    Private Rumen_FFA_Digestibility_C14_0_MAX As Single = 100000
    Private Rumen_FFA_Digestibility_C16_0_MIN As Single = 0
    Private Rumen_FFA_Digestibility_C16_0_MAX As Single = 100000
    Private Rumen_FFA_Digestibility_C16_1_MIN As Single = 0
    Private Rumen_FFA_Digestibility_C16_1_MAX As Single = 100000
    Private Rumen_FFA_Digestibility_C18_0_MIN As Single = 0
    Private Rumen_FFA_Digestibility_C18_0_MAX As Single = 100000
    Private Rumen_FFA_Digestibility_C18_1_Trans_MIN As Single = 0
    Private Rumen_FFA_Digestibility_C18_1_Trans_MAX As Single = 100000
    Private Rumen_FFA_Digestibility_C18_1_Cis_MIN As Single = 0
    Private Rumen_FFA_Digestibility_C18_1_Cis_MAX As Single = 100000
    Private Rumen_FFA_Digestibility_C18_2_MIN As Single = 0
    Private Rumen_FFA_Digestibility_C18_2_MAX As Single = 100000
    Private Rumen_FFA_Digestibility_C18_3_MIN As Single = 0
    Private Rumen_FFA_Digestibility_C18_3_MAX As Single = 100000
    Private Rumen_FFA_Digestibility_Other_MIN As Single = 0
    Private Rumen_FFA_Digestibility_Other_MAX As Single = 100000
    Private ID_Glycerol_MIN As Single = 0
    Private ID_Glycerol_MAX As Single = 100000
    Private ID_Pigment_MIN As Single = 0
    Private ID_Pigment_MAX As Single = 100000
    Private FC_Micro_TP_MIN As Single = 0
    Private FC_Micro_TP_MAX As Single = 100000
    Private NFC_Micro_TP_MIN As Single = 0
    Private NFC_Micro_TP_MAX As Single = 100000
    Private FC_Micro_CellWall_MIN As Single = 0
    Private FC_Micro_CellWall_MAX As Single = 100000
    Private NFC_Micro_CellWall_MIN As Single = 0
    Private NFC_Micro_CellWall_MAX As Single = 100000
    Private FC_Micro_NA_MIN As Single = 0
    Private FC_Micro_NA_MAX As Single = 100000
    Private NFC_Micro_NA_MIN As Single = 0
    Private NFC_Micro_NA_MAX As Single = 100000
    Private FC_Micro_Sugar_MIN As Single = 0
    Private FC_Micro_Sugar_MAX As Single = 100000
    Private NFC_Micro_Sugar_MIN As Single = 0
    Private NFC_Micro_Sugar_MAX As Single = 100000
    Private FC_Micro_StarchLike_MIN As Single = 0
    Private FC_Micro_StarchLike_MAX As Single = 100000
    Private NFC_Micro_StarchLike_MIN As Single = 0
    Private NFC_Micro_StarchLike_MAX As Single = 100000
    Private FC_Micro_CHO_MIN As Single = 0
    Private FC_Micro_CHO_MAX As Single = 100000
    Private NFC_Micro_CHO_MIN As Single = 0
    Private NFC_Micro_CHO_MAX As Single = 100000
    Private FC_Micro_Fat_MIN As Single = 0
    Private FC_Micro_Fat_MAX As Single = 100000
    Private NFC_Micro_Fat_MIN As Single = 0
    Private NFC_Micro_Fat_MAX As Single = 100000
    Private FC_Micro_Ash_MIN As Single = 0
    Private FC_Micro_Ash_MAX As Single = 100000
    Private NFC_Micro_Ash_MIN As Single = 0
    Private NFC_Micro_Ash_MAX As Single = 100000
    Private FC_ID_TP_MIN As Single = 0
    Private FC_ID_TP_MAX As Single = 100000
    Private NFC_ID_TP_MIN As Single = 0
    Private NFC_ID_TP_MAX As Single = 100000
    Private FC_ID_BNA_MIN As Single = 0
    Private FC_ID_BNA_MAX As Single = 100000
    Private NFC_ID_BNA_MIN As Single = 0
    Private NFC_ID_BNA_MAX As Single = 100000
    Private FC_ID_CW_MIN As Single = 0
    Private FC_ID_CW_MAX As Single = 100000
    Private NFC_ID_CW_MIN As Single = 0
    Private NFC_ID_CW_MAX As Single = 100000
    Private FC_ID_CHO_MIN As Single = 0
    Private FC_ID_CHO_MAX As Single = 100000
    Private NFC_ID_CHO_MIN As Single = 0
    Private NFC_ID_CHO_MAX As Single = 100000
    Private FC_ID_Fat_MIN As Single = 0
    Private FC_ID_Fat_MAX As Single = 100000
    Private NFC_ID_Fat_MIN As Single = 0
    Private NFC_ID_Fat_MAX As Single = 100000
    Private FC_ID_Ash_MIN As Single = 0
    Private FC_ID_Ash_MAX As Single = 100000
    Private NFC_ID_Ash_MIN As Single = 0
    Private NFC_ID_Ash_MAX As Single = 100000
    ''' <summary>
    ''' Unlike most pairs just above, this ash range has no separate FC and NFC versions, matching
    ''' the single Feed_ID_Ash constructor argument.
    ''' </summary>
    Private Feed_ID_Ash_MIN As Single = 0
    Private Feed_ID_Ash_MAX As Single = 100000

    ''' <summary>
    ''' All inputs arrive in one call and construction ends by running Evaluate, so no other method
    ''' has to be called first. Every key of Singleton_DMamts must also be a key of SingletonFeeds.
    ''' AA_NCW_Comp and AA_Avg_Bact_Comp need at least as many elements as AA_CW_Comp, because all
    ''' three are read with the same index.
    ''' </summary>
    Public Sub New(ByVal AnimalType As String,
                   ByVal SingletonFeeds As Dictionary(Of String, clsFeed),
                   ByVal Singleton_DMamts As Dictionary(Of String, Single),
                   ByVal WaterSource As clsWaterSource_Sample,
                   ByVal Use_WaterSource As Boolean,
                   ByVal MilkProduction As Single,
                   ByVal Temp As Single,
                   ByVal UseVersion5PeptideModel As Boolean,
                   ByVal Use_Pitt_CHO_B3_kd_Adj As Boolean,
                   ByVal FBW As Single,
                   ByVal PsgRateEquation As String,
                   ByVal Additive As String,
                   ByVal kmFC As Single,
                   ByVal kmNFC As Single,
                   ByVal YldFC_Default As Single,
                   ByVal YldNFC_Default As Single,
                   ByVal PrtB3kd As String,
                   ByVal N_Feed_Constant As Single,
                   ByVal N_Micro_Constant As Single,
                   ByVal FC_Micro_CP As Single,
                   ByVal NFC_Micro_CP As Single,
                   ByVal Denovo_C16_0_FtCHO As Single,
                   ByVal Denovo_C16_0_RumenFA As Single,
                   ByVal Denovo_C16_1_FtCHO As Single,
                   ByVal Denovo_C16_1_RumenFA As Single,
                   ByVal Denovo_C18_0_FtCHO As Single,
                   ByVal Denovo_C18_0_RumenFA As Single,
                   ByVal Denovo_Other_FtCHO As Single,
                   ByVal Denovo_Other_RumenFA As Single,
                   ByVal Kb161_A As Single,
                   ByVal Kb161_B As Single,
                   ByVal Kb181_Trans_A As Single,
                   ByVal Kb181_Trans_B As Single,
                   ByVal Kb181_Cis_A As Single,
                   ByVal Kb181_Cis_B As Single,
                   ByVal Kb182_A As Single,
                   ByVal Kb182_B As Single,
                   ByVal Kb183_A As Single,
                   ByVal Kb183_B As Single,
                   ByVal Glycerol_Rumen_kd As Single,
                   ByVal Pigment_Rumen_kd As Single,
                   ByVal MVA_kp_Switch As Boolean,
                   ByVal UseBactAshAdjust As Boolean,
                   ByVal UseAvgBactAAComp As Boolean,
                   ByVal AA_CW_Comp() As Single,
                   ByVal AA_NCW_Comp() As Single,
                   ByVal AA_Avg_Bact_Comp() As Single,
                   ByVal AA_CW_Digestibility As Single,
                   ByVal AA_NCW_Digestibility As Single,
                   ByVal Rumen_FFA_Digestibility_C12_0 As Single,
                   ByVal Rumen_FFA_Digestibility_C14_0 As Single,
                   ByVal Rumen_FFA_Digestibility_C16_0 As Single,
                   ByVal Rumen_FFA_Digestibility_C16_1 As Single,
                   ByVal Rumen_FFA_Digestibility_C18_0 As Single,
                   ByVal Rumen_FFA_Digestibility_C18_1_Trans As Single,
                   ByVal Rumen_FFA_Digestibility_C18_1_Cis As Single,
                   ByVal Rumen_FFA_Digestibility_C18_2 As Single,
                   ByVal Rumen_FFA_Digestibility_C18_3 As Single,
                   ByVal Rumen_FFA_Digestibility_Other As Single,
                   ByVal ID_Glycerol As Single,
                   ByVal ID_Pigment As Single,
                   ByVal FC_Micro_TP As Single,
                   ByVal NFC_Micro_TP As Single,
                   ByVal FC_Micro_CellWall As Single,
                   ByVal NFC_Micro_CellWall As Single,
                   ByVal FC_Micro_NA As Single,
                   ByVal NFC_Micro_NA As Single,
                   ByVal FC_Micro_Sugar As Single,
                   ByVal NFC_Micro_Sugar As Single,
                   ByVal FC_Micro_StarchLike As Single,
                   ByVal NFC_Micro_StarchLike As Single,
                   ByVal FC_Micro_CHO As Single,
                   ByVal NFC_Micro_CHO As Single,
                   ByVal FC_Micro_Fat As Single,
                   ByVal NFC_Micro_Fat As Single,
                   ByVal FC_Micro_Ash As Single,
                   ByVal NFC_Micro_Ash As Single,
                   ByVal FC_ID_TP As Single,
                   ByVal NFC_ID_TP As Single,
                   ByVal FC_ID_BNA As Single,
                   ByVal NFC_ID_BNA As Single,
                   ByVal FC_ID_CW As Single,
                   ByVal NFC_ID_CW As Single,
                   ByVal FC_ID_CHO As Single,
                   ByVal NFC_ID_CHO As Single,
                   ByVal FC_ID_Fat As Single,
                   ByVal NFC_ID_Fat As Single,
                   ByVal FC_ID_Ash As Single,
                   ByVal NFC_ID_Ash As Single,
                   ByVal Feed_ID_Ash As Single,
                   ByVal UseFatModel As Boolean,
                   ByVal IsLactating As Boolean,
                   ByVal Fat_TDN_Constant As Single,
                   ByVal DE_Constant As Single,
                   ByVal ME_LactDairy_Constant As Single,
                   ByVal ME_LactNonDairy_Constant As Single,
                   ByVal NE_Lact_Constant As Single,
                   ByVal IsDairyBreed As Boolean,
                   ByVal Misc_Settings As String)

        ' Cleared first, even though the field initializer already sets it to "", so the
        ' formatting step near the end sees only text added while this constructor runs.
        BadInputs = ""

        '----copy passed values to internal variables----
        _AnimalType = AnimalType
        ' A new dictionary is built from the caller's entries, so adding or removing keys in the
        ' caller's dictionary after construction does not change the set of feeds this object
        ' works on.
        _SingletonFeeds = New Dictionary(Of String, clsFeed)(SingletonFeeds)
        ' The DM amounts are copied the same way; the totals loop below reads this copy, not the
        ' caller's dictionary.
        _Singleton_DMamts = New Dictionary(Of String, Single)(Singleton_DMamts)

        '----set *total DM fed according to passed DM amounts----
        _TotalDMFed = 0 : _TotalDMFed_NonCalf = 0 : _Ration_TotalDMFed = 0 : _Ration_TotalAsFed = 0
        ' Totals are driven by the DM amounts, not by the feed list. A feed present in
        ' _SingletonFeeds but missing from the amounts adds nothing here, yet it still gets its
        ' pools calculated below. An amount whose key has no feed makes the dictionary lookup
        ' throw KeyNotFoundException.
        For Each item As KeyValuePair(Of String, Single) In _Singleton_DMamts
            _TotalDMFed += item.Value
            ' Converts a dry-matter amount to as-fed using the feed's DM percentage. For example,
            ' 10 of DM from a feed with DM 50 gives 10 / (50 / 100) = 20 as-fed.
            _Ration_TotalAsFed += item.Value / (_SingletonFeeds(item.Key).DM / 100)
            ' Only feeds whose FeedType is exactly "Calf Liquid Feed" are left out of the non-calf
            ' total. For example, 2 of calf liquid feed plus 8 of hay gives _TotalDMFed = 10 and
            ' _TotalDMFed_NonCalf = 8.
            If _SingletonFeeds(item.Key).FeedType <> "Calf Liquid Feed" Then
                _TotalDMFed_NonCalf += item.Value
            End If
        Next

        'so, TotalDMFed is just TotalDMFed_.  Should be the same as Ration_TotalDMFed (an API output)
        _Ration_TotalDMFed = _TotalDMFed

        ' When a sample is passed, a new clsWaterSource_Sample is built from it rather than
        ' storing the caller's reference.
        If IsNothing(WaterSource) = False Then
            _WaterSource = New clsWaterSource_Sample(WaterSource)
        Else
            ' With no sample, the stored sample stays Nothing. Use_WaterSource on the next line is
            ' stored whatever this branch chose, so the flag and the sample are set independently.
            _WaterSource = Nothing
        End If
        ' Me. is required from here on because each parameter has the same name as the member it
        ' sets, and an unqualified name would refer to the parameter itself.
        Me.Use_WaterSource = Use_WaterSource
        Me.MilkProduction = MilkProduction
        Me.Temp = Temp
        Me.UseVersion5PeptideModel = UseVersion5PeptideModel
        Me.Use_Pitt_CHO_B3_kd_Adj = Use_Pitt_CHO_B3_kd_Adj
        Me.FBW = FBW
        ' String settings such as the passage rate equation, the additive and PrtB3kd are stored
        ' as passed; nothing in this constructor checks their content.
        Me.PsgRateEquation = PsgRateEquation
        Me.Additive = Additive
        Me.kmFC = kmFC
        Me.kmNFC = kmNFC
        Me.YldFC_Default = YldFC_Default
        Me.YldNFC_Default = YldNFC_Default
        Me.PrtB3kd = PrtB3kd
        Me.N_Feed_Constant = N_Feed_Constant
        Me.N_Micro_Constant = N_Micro_Constant
        Me.FC_Micro_CP = FC_Micro_CP
        Me.NFC_Micro_CP = NFC_Micro_CP
        Me.Denovo_C16_0_FtCHO = Denovo_C16_0_FtCHO
        Me.Denovo_C16_0_RumenFA = Denovo_C16_0_RumenFA
        Me.Denovo_C16_1_FtCHO = Denovo_C16_1_FtCHO
        Me.Denovo_C16_1_RumenFA = Denovo_C16_1_RumenFA
        Me.Denovo_C18_0_FtCHO = Denovo_C18_0_FtCHO
        Me.Denovo_C18_0_RumenFA = Denovo_C18_0_RumenFA
        Me.Denovo_Other_FtCHO = Denovo_Other_FtCHO
        Me.Denovo_Other_RumenFA = Denovo_Other_RumenFA
        Me.Kb161_A = Kb161_A
        Me.Kb161_B = Kb161_B
        Me.Kb181_Trans_A = Kb181_Trans_A
        Me.Kb181_Trans_B = Kb181_Trans_B
        Me.Kb181_Cis_A = Kb181_Cis_A
        Me.Kb181_Cis_B = Kb181_Cis_B
        Me.Kb182_A = Kb182_A
        Me.Kb182_B = Kb182_B
        Me.Kb183_A = Kb183_A
        Me.Kb183_B = Kb183_B
        Me.Glycerol_Rumen_kd = Glycerol_Rumen_kd
        Me.Pigment_Rumen_kd = Pigment_Rumen_kd
        Me.MVA_kp_Switch = MVA_kp_Switch
        Me.UseBactAshAdjust = UseBactAshAdjust
        Me.UseAvgBactAAComp = UseAvgBactAAComp
        ' The loop length comes from AA_CW_Comp alone. Each index is then used on all three passed
        ' arrays, so a shorter AA_NCW_Comp or AA_Avg_Bact_Comp throws IndexOutOfRangeException
        ' partway through the copy.
        For i As Integer = 0 To AA_CW_Comp.Length - 1
            ' Values are written one element at a time through the member, so no stored array ends
            ' up sharing a reference with an argument.
            Me.AA_CW_Comp(i) = AA_CW_Comp(i)
            Me.AA_NCW_Comp(i) = AA_NCW_Comp(i)
            Me.AA_Avg_Bact_Comp(i) = AA_Avg_Bact_Comp(i)
        Next
        Me.AA_CW_Digestibility = AA_CW_Digestibility
        Me.AA_NCW_Digestibility = AA_NCW_Digestibility
        Me.Rumen_FFA_Digestibility_C12_0 = Rumen_FFA_Digestibility_C12_0
        Me.Rumen_FFA_Digestibility_C14_0 = Rumen_FFA_Digestibility_C14_0
        Me.Rumen_FFA_Digestibility_C16_0 = Rumen_FFA_Digestibility_C16_0
        Me.Rumen_FFA_Digestibility_C16_1 = Rumen_FFA_Digestibility_C16_1
        Me.Rumen_FFA_Digestibility_C18_0 = Rumen_FFA_Digestibility_C18_0
        Me.Rumen_FFA_Digestibility_C18_1_Trans = Rumen_FFA_Digestibility_C18_1_Trans
        Me.Rumen_FFA_Digestibility_C18_1_Cis = Rumen_FFA_Digestibility_C18_1_Cis
        Me.Rumen_FFA_Digestibility_C18_2 = Rumen_FFA_Digestibility_C18_2
        Me.Rumen_FFA_Digestibility_C18_3 = Rumen_FFA_Digestibility_C18_3
        Me.Rumen_FFA_Digestibility_Other = Rumen_FFA_Digestibility_Other
        Me.ID_Glycerol = ID_Glycerol
        Me.ID_Pigment = ID_Pigment
        Me.FC_Micro_TP = FC_Micro_TP
        Me.NFC_Micro_TP = NFC_Micro_TP
        Me.FC_Micro_CellWall = FC_Micro_CellWall
        Me.NFC_Micro_CellWall = NFC_Micro_CellWall
        Me.FC_Micro_NA = FC_Micro_NA
        Me.NFC_Micro_NA = NFC_Micro_NA
        Me.FC_Micro_Sugar = FC_Micro_Sugar
        Me.NFC_Micro_Sugar = NFC_Micro_Sugar
        Me.FC_Micro_StarchLike = FC_Micro_StarchLike
        Me.NFC_Micro_StarchLike = NFC_Micro_StarchLike
        Me.FC_Micro_CHO = FC_Micro_CHO
        Me.NFC_Micro_CHO = NFC_Micro_CHO
        Me.FC_Micro_Fat = FC_Micro_Fat
        Me.NFC_Micro_Fat = NFC_Micro_Fat
        Me.FC_Micro_Ash = FC_Micro_Ash
        Me.NFC_Micro_Ash = NFC_Micro_Ash
        Me.FC_ID_TP = FC_ID_TP
        Me.NFC_ID_TP = NFC_ID_TP
        Me.FC_ID_BNA = FC_ID_BNA
        Me.NFC_ID_BNA = NFC_ID_BNA
        Me.FC_ID_CW = FC_ID_CW
        Me.NFC_ID_CW = NFC_ID_CW
        Me.FC_ID_CHO = FC_ID_CHO
        Me.NFC_ID_CHO = NFC_ID_CHO
        Me.FC_ID_Fat = FC_ID_Fat
        Me.NFC_ID_Fat = NFC_ID_Fat
        Me.FC_ID_Ash = FC_ID_Ash
        Me.NFC_ID_Ash = NFC_ID_Ash
        Me.Feed_ID_Ash = Feed_ID_Ash
        Me.UseFatModel = UseFatModel
        Me.IsLactating = IsLactating
        Me.Fat_TDN_Constant = Fat_TDN_Constant
        Me.DE_Constant = DE_Constant
        Me.ME_LactDairy_Constant = ME_LactDairy_Constant
        Me.ME_LactNonDairy_Constant = ME_LactNonDairy_Constant
        Me.NE_Lact_Constant = NE_Lact_Constant
        ' This is the last input assignment. BadInputs is formatted only after this point, and any
        ' text added to it later in New is not included in that formatting.
        Me.IsDairyBreed = IsDairyBreed
        '----copy only settings used by GIT object to internal variables----
        _Misc_Settings = Misc_Settings

        '----create new hashtables for use by GIT object----
        _DMFed = New Hashtable
        ' Together with _DMFed on the line above, every table in this run is created empty for
        ' each new instance before the feed pool, water pool and Evaluate calls below. Hashtable
        ' keys and values are typed Object, so under Option Strict On any code reading them needs
        ' an explicit conversion to the numeric type.
        _CP_Intake = New Hashtable
        _SP_Intake = New Hashtable
        _CHO_Intake = New Hashtable
        _Forage_Intake = New Hashtable
        _Conc_Intake = New Hashtable
        _NDF_Intake = New Hashtable
        _ADF_Intake = New Hashtable
        _peNDF_Intake = New Hashtable
        _peCHO_C_Intake = New Hashtable
        _ForageNDF_Intake = New Hashtable
        _ForageADF_Intake = New Hashtable
        _NDIP_Intake = New Hashtable
        _ADIP_Intake = New Hashtable
        _EE_Intake = New Hashtable
        _Ash_Intake = New Hashtable
        _Fat_kd = New Hashtable
        _Lignin_Intake = New Hashtable
        _Lignin_perDM_Intake = New Hashtable
        _Lactic_Intake = New Hashtable
        _Butyric_Intake = New Hashtable
        _Acetic_Intake = New Hashtable
        _Propionic_Intake = New Hashtable
        _SilAcid_Intake = New Hashtable
        _OtherOAs_Intake = New Hashtable
        _Sugar_Intake = New Hashtable
        _Starch_Intake = New Hashtable
        _SolFiber_Intake = New Hashtable
        _LCFA_Intake = New Hashtable
        ' The carbohydrate fraction tables A1 to C and the protein fraction tables A to C below
        ' each get their own table, giving one table per named fraction.
        _CHO_A1_Intake = New Hashtable
        _CHO_A2_Intake = New Hashtable
        _CHO_A3_Intake = New Hashtable
        _CHO_A4_Intake = New Hashtable
        _CHO_B1_Intake = New Hashtable
        _CHO_B2_Intake = New Hashtable
        _CHO_B3_Intake = New Hashtable
        _CHO_C_Intake = New Hashtable
        _Prot_A_Intake = New Hashtable
        _Prot_B1_Intake = New Hashtable
        _Prot_B2_Intake = New Hashtable
        _Prot_B3_Intake = New Hashtable
        _Prot_C_Intake = New Hashtable
        ' The fatty acid tables run from C12_0 to C18_4 plus OtherLipid. Unlike the
        ' Rumen_FFA_Digestibility inputs, which have no C18_4 entry, there is a C18_4 table here.
        _C12_0_Intake = New Hashtable
        _C14_0_Intake = New Hashtable
        _C16_0_Intake = New Hashtable
        _C16_1_Intake = New Hashtable
        _C18_0_Intake = New Hashtable
        _C18_1_Trans_Intake = New Hashtable
        _C18_1_Cis_Intake = New Hashtable
        _C18_2_Intake = New Hashtable
        _C18_3_Intake = New Hashtable
        _C18_4_Intake = New Hashtable
        _OtherLipid_Intake = New Hashtable
        _IntTFA = New Hashtable
        _Glycerol_Intake = New Hashtable
        _Pigment_Intake = New Hashtable
        _NEl_3X_Intake = New Hashtable
        _Lig = New Hashtable
        _NDFICP = New Hashtable
        _IADICP = New Hashtable
        _KDcp = New Hashtable
        _NDFn = New Hashtable
        _TDN_1X = New Hashtable
        _RUP = New Hashtable
        _RUP_g = New Hashtable
        _RDP_g = New Hashtable
        _MP = New Hashtable
        _Ca = New Hashtable
        _P = New Hashtable
        _Mg = New Hashtable
        _K = New Hashtable
        _S = New Hashtable
        _Na = New Hashtable
        _Cl = New Hashtable
        _Fe = New Hashtable
        _Zn = New Hashtable
        _Cu = New Hashtable
        _Mn = New Hashtable
        _Se = New Hashtable
        _Co = New Hashtable
        _I = New Hashtable
        _VitA = New Hashtable
        _VitD = New Hashtable
        _VitE = New Hashtable
        _Monensin = New Hashtable
        _Lasalocid = New Hashtable
        _Decoquinate = New Hashtable
        _Yeast = New Hashtable
        _Beta_Agonist = New Hashtable
        _Virginiamycin = New Hashtable
        _Aureomycin = New Hashtable
        _Chlortetracycline = New Hashtable
        _Oxytetracycline = New Hashtable
        _Salinomycin = New Hashtable
        _Zinc_Bacitracin = New Hashtable
        _Enzymes = New Hashtable
        _Toxin_Binders = New Hashtable
        _Flavor = New Hashtable
        _Amprolium = New Hashtable
        _Bambermycin = New Hashtable
        _Fenbendazole = New Hashtable
        _MGA = New Hashtable
        _Neomycin_Base = New Hashtable
        _Rabon = New Hashtable
        _Rumatel = New Hashtable
        _Tylosin = New Hashtable
        _Tilmicosin = New Hashtable
        _EDDI = New Hashtable
        _Altosid = New Hashtable
        _Clarifly = New Hashtable
        _Zilpaterol = New Hashtable
        _Niacin = New Hashtable
        _Biotin = New Hashtable
        _Choline = New Hashtable
        _Chromium = New Hashtable
        _Org_Chromium = New Hashtable
        _Org_Zinc = New Hashtable
        _Org_Copper = New Hashtable
        _Org_Manganese = New Hashtable
        _Org_Selenium = New Hashtable
        _Org_Cobalt = New Hashtable
        _Salt = New Hashtable
        _Organic_Fe = New Hashtable
        _Carotene = New Hashtable
        _Beta_Carotene = New Hashtable
        _Thiamine = New Hashtable
        _Natural_Vit_E = New Hashtable
        _Molybdenum = New Hashtable
        ' The _Avail tables match the mineral and vitamin tables from _Ca to _VitE one for one, 17
        ' of each in the same order.
        _Ca_Avail = New Hashtable
        _P_Avail = New Hashtable
        _Mg_Avail = New Hashtable
        _K_Avail = New Hashtable
        _S_Avail = New Hashtable
        _Na_Avail = New Hashtable
        _Cl_Avail = New Hashtable
        _Fe_Avail = New Hashtable
        _Zn_Avail = New Hashtable
        _Cu_Avail = New Hashtable
        _Mn_Avail = New Hashtable
        _Se_Avail = New Hashtable
        _Co_Avail = New Hashtable
        _I_Avail = New Hashtable
        _VitA_Avail = New Hashtable
        _VitD_Avail = New Hashtable
        _VitE_Avail = New Hashtable
        _RUP_Inputted = New Hashtable
        _RDP_Inputted = New Hashtable
        _Urea = New Hashtable
        _Vegetable_Fat = New Hashtable
        _Animal_Protein = New Hashtable
        _Inputted_NEg = New Hashtable
        _Inputted_NEm = New Hashtable
        _Inputted_NEl = New Hashtable
        _Inputted_TDN = New Hashtable
        _Aflatoxin_B1 = New Hashtable
        _Aflatoxin_B2 = New Hashtable
        _Aflatoxin_G1 = New Hashtable
        _Aflatoxin_G2 = New Hashtable
        _Vomitoxin = New Hashtable
        _DON_3_Acetyl = New Hashtable
        _DON_15_Acetyl = New Hashtable
        _Zearalenone = New Hashtable
        _Ochratoxin = New Hashtable
        _T2 = New Hashtable
        _Fumonisin_B1 = New Hashtable
        _Fumonisin_B2 = New Hashtable
        _Fumonisin_B3 = New Hashtable
        _Mold = New Hashtable
        _Ergot = New Hashtable
        _Slaframine = New Hashtable
        _Patulin = New Hashtable
        _Citrinin = New Hashtable
        _P_Avail_Inputted = New Hashtable
        ' The dNDF tables cover separate time points, 12, 30, 72, 120 and 240 HR, each with its
        ' own empty table.
        _uNDF = New Hashtable
        _dNDF_x = New Hashtable
        _dStarch2 = New Hashtable
        _dStarch7 = New Hashtable
        _dNDF_12HR = New Hashtable
        _dNDF_30HR = New Hashtable
        _dNDF_72HR = New Hashtable
        _dNDF_120HR = New Hashtable
        _dNDF_240HR = New Hashtable
        _TSI = New Hashtable
        _Gosypol = New Hashtable
        _DHA = New Hashtable
        _EPA = New Hashtable
        _DPA = New Hashtable


        '----add extra spaces and remove trailing ", " from BadInputs value----
        If BadInputs <> "" Then
            ' Runs only when something was added to BadInputs, so an object with no recorded
            ' problems keeps it exactly "".
            BadInputs = "Incorrect GIT Inputs:  " & BadInputs
            ' Assumes the accumulated text ends with ", " and drops those last two characters. For
            ' example, "FBW, kmFC, " becomes "Incorrect GIT Inputs:  FBW, kmFC" followed by CRLF.
            ' The added prefix keeps the length above 2, so Left never gets a negative count.
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf
        End If

        '----calculate digestion kinetics and input CHO and protein pools----
        For Each key_value_pair As KeyValuePair(Of String, Cattle_Class_Library.clsFeed) In _SingletonFeeds
            ' Runs once for each feed in the copied dictionary, in its enumeration order, and only
            ' after all inputs and tables are in place. Feeds with no DM amount are included as
            ' well.
            Me.Calculate_Feed_Pools(key_value_pair.Value)
        Next

        '----calculate drinking water input----
        Me.Calculate_Drinking_Water_Pools()

        ' Called last, after the per-feed pools and the drinking water pools. Any exception raised
        ' by these calls propagates out of New, and the caller gets no object.
        Me.Evaluate()
    End Sub

  End Class
