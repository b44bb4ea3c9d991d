Imports System.Math
Partial Public Class clsLowerTract

#Region "Constructors"
    ''' <summary>
    ''' Constructor for CNCPS Lower Tract
    ''' </summary>
    ''' <param name="UseBactAshAdjust">Should the model use bacterial ash adjustment</param>
    ''' <param name="UseFatModel">Should the model use fat model</param>
    ''' <param name="UseAvgBactAAComp">Should use average bacterial amino acid composition (Cotta and Russell 1982) for rumen degraded CP used in bacteria. (Default = True)</param>
    ''' <param name="AA_CW_Comp">Carbohydrate Water Amino Acid Composition</param>
    ''' <param name="AA_NCW_Comp">Non-Carbohydrate Water Amino Acid Composition</param>
    ''' <param name="AA_Avg_Bact_Comp">Average Bacterial Amino Acid Composition</param>
    ''' <param name="AA_CW_Digestibility">Carbohydrate Water Amino Acid Digestibility</param>
    ''' <param name="AA_NCW_Digestibility">Non-Carbohydrate Water Amino Acid Digestibility</param>
    ''' <param name="Feeds">Feedstuffs keyed on feed name</param>
    ''' <param name="Rumen_FFA_Digestibility_C12_0">Rumen FFA Digestibility C12:0 (Fraction)</param>
    ''' <param name="Rumen_FFA_Digestibility_C14_0">Rumen FFA Digestibility C14:0 (Fraction)</param>
    ''' <param name="Rumen_FFA_Digestibility_C16_0">Rumen FFA Digestibility C16:0 (Fraction)</param>
    ''' <param name="Rumen_FFA_Digestibility_C16_1">Rumen FFA Digestibility C16:1 (Fraction)</param>
    ''' <param name="Rumen_FFA_Digestibility_C18_0">Rumen FFA Digestibility C18:0 (Fraction)</param>
    ''' <param name="Rumen_FFA_Digestibility_C18_1_Trans">Rumen FFA Digestibility C18:1 Trans(Fraction)</param>
    ''' <param name="Rumen_FFA_Digestibility_C18_1_Cis">Rumen FFA Digestibility C18:1 Cis (Fraction)</param>
    ''' <param name="Rumen_FFA_Digestibility_C18_2">Rumen FFA Digestibility C18:2 (Fraction)</param>
    ''' <param name="Rumen_FFA_Digestibility_C18_3">Rumen FFA Digestibility C18:3 (Fraction)</param>
    ''' <param name="Rumen_FFA_Digestibility_Other">Rumen FFA Digestibility Other (Fraction)</param>
    ''' <param name="ID_Glycerol">Intestinal Digestibility Glycerol</param>
    ''' <param name="ID_Pigment">Intestinal Digestibility Pigment</param>
    ''' <param name="FC_RE_TP">Rumen Escape Fermentable Carbohydrate True Protein</param>
    ''' <param name="FC_RE_CW">Rumen Escape Fermentable Carbohydrate Nitrogen Associated with Carbohydrate Water</param>
    ''' <param name="FC_RE_NA">Rumen Escape Fermentable Carbohydrate NPN non-AA</param>
    ''' <param name="FC_RE_Sugar">Rumen Escape Fermentable Carbonhydrate Sugar</param>
    ''' <param name="FC_RE_StarchLike">Rumen Escape Fermentable Carbonhydrate Starch like</param>
    ''' <param name="FC_RE_CHO">Rumen Escape Fermentable Carbonhydrate CWC</param>
    ''' <param name="FC_RE_EE">Rumen Escape Fermentable Carbohydrate Ether Extract </param>
    ''' <param name="FC_RE_Ash">Rumen Escape Fermentable Carbohydrate Ash</param>
    ''' <param name="NFC_RE_TP">Rumen Escape Non-Fermentable Carbohydrate True Protein</param>
    ''' <param name="NFC_RE_CW">Rumen Escape Non-Fermentable Carbohydrate Nitrogen Associated with Carbohydrate Water</param>
    ''' <param name="NFC_RE_NA">Rumen Escape Non-Fermentable Carbohydrate NPN non-AA</param>
    ''' <param name="NFC_RE_Sugar">Rumen Escape Non-Fermentable Carbonhydrate Sugar</param>
    ''' <param name="NFC_RE_StarchLike">Rumen Escape Non-Fermentable Carbonhydrate Starch like</param>
    ''' <param name="NFC_RE_CHO">Rumen Escape Non-Fermentable Carbonhydrate CWC</param>
    ''' <param name="NFC_RE_EE">Rumen Escape Non-Fermentable Carbohydrate Ether Extract </param>
    ''' <param name="NFC_RE_Ash">Rumen Escape Non-Fermentable Carbohydrate Ash</param>
    ''' <param name="Micro_RE_TP">Rumen Escape Microbial fraction True Protein</param>
    ''' <param name="Micro_RE_CW">Rumen Escape Microbial fraction Nitrogen Associated with Carbohydrate Water</param>
    ''' <param name="Micro_RE_Ash">Rumen Escape Microbial fraction Ash</param>
    ''' <param name="FC_ID_TP">Fermentable Carbohydrate Intestinally Digested True Protein</param>
    ''' <param name="NFC_ID_TP">Non-Fermentable Carbohydrate Intestinally Digested True Protein</param>
    ''' <param name="FC_ID_BNA">Fermentable Carbohydrate Intestinally Digested Base Non Protein Nitrogen</param>
    ''' <param name="NFC_ID_BNA">Non-Fermentable Carbohydrate Intestinally Digested Base Non Protein Nitrogen</param>
    ''' <param name="FC_ID_CW">Fermentable Carbohydrate Intestinally Digested Nitrogen Associated with Carbohydrate Water</param>
    ''' <param name="NFC_ID_CW">Non-Fermentable Carbohydrate Intestinally Digested Nitrogen Associated with Carbohydrate Water</param>
    ''' <param name="FC_ID_CHO">Fermentable Carbohydrate Intestinally Digested Carbohydrate</param>
    ''' <param name="NFC_ID_CHO">Non-Fermentable Carbohydrate Intestinally Digested Carbohydrate</param>
    ''' <param name="FC_ID_Fat">Fermentable Fraction Intestinally Digestible Fat</param>
    ''' <param name="NFC_ID_Fat">Non-Fermentable Fraction Intestinally Digestible Fat</param>
    ''' <param name="FC_ID_Ash">Fermentable Carbohyrate Intestinally Digestible Ash</param>
    ''' <param name="NFC_ID_Ash">Non-Fermentable Carbohyrate Intestinally Digestible Ash</param>
    ''' <param name="Total_Feed_Ash">Total Feed Ash</param>
    ''' <param name="Total_Feed_Ash_wo_CLFs">Total Feed Ash without Crystalline Fatty Acids</param>
    ''' <param name="Feed_ID_Ash">Fraction of feed ash that is intestinally digestible</param>
    ''' <param name="RUCA1">Rumen Undegraded Unavailable Carbohydrate Pool 1</param>
    ''' <param name="RUCA2">Rumen Undegraded Unavailable Carbohydrate Pool 2</param>
    ''' <param name="RUCA3">Rumen Undegraded Unavailable Carbohydrate Pool 3</param>
    ''' <param name="RUCA4">Rumen Undegraded Unavailable Carbohydrate Pool 4</param>
    ''' <param name="RUCB1">Rumen Undegraded Unavailable Carbohydrate Pool 5</param>
    ''' <param name="RUCB2">Rumen Undegraded Unavailable Carbohydrate Pool 6</param>
    ''' <param name="RUCB3">Rumen Undegraded Unavailable Carbohydrate Pool 7</param>
    ''' <param name="RUCC">Rumen Undegraded Unavailable Carbohydrate Pool 14</param>
    ''' <param name="RUPA">Rumen Undegraded Unavailable Protein Pool</param>
    ''' <param name="RUPB1">Rumen Undegraded Unavailable Protein Pool 1</param>
    ''' <param name="RUPB2">Rumen Undegraded Unavailable Protein Pool 2</param>
    ''' <param name="RUPB3">Rumen Undegraded Unavailable Protein Pool 3</param>
    ''' <param name="RUPC">Rumen Undegraded Unvailable Protein Pool 14</param>
    ''' <param name="Ash">Ash</param>
    ''' <param name="EE_Intake">Ether Extract(Fatty Acid) Intake</param>
    ''' <param name="EE_Rumen_Degraded">Ether Extract(Fatty Acid) Rumen Degraded</param>
    ''' <param name="kp">Passage Rate trom the Rumen (1/hr)</param>
    ''' <param name="Lipolysis">Fraction of fatty acids in the rumen that are free fatty suggested to be easily removed by bacteria as a carbon source(Fraction Rumen Degraded)</param>
    ''' <param name="FAI_C12_0">Fatty Acid C12:0 Intake (g/day)</param>
    ''' <param name="FAI_C14_0">Fatty Acid C14:0 Intake (g/day)</param>
    ''' <param name="FAI_C16_0">Fatty Acid C16:0 Intake (g/day)</param>
    ''' <param name="FAI_C16_1">Fatty Acid C16:1 Intake (g/day)</param>
    ''' <param name="FAI_C18_0">Fatty Acid C18:0 Intake (g/day)</param>
    ''' <param name="FAI_C18_1_Trans">Fatty Acid C18:1 Trans Intake (g/day)</param>
    ''' <param name="FAI_C18_1_Cis">Fatty Acid C18:1 Cis Intake (g/day)</param>
    ''' <param name="FAI_C18_2">Fatty Acid C18:2 Intake (g/day)</param>
    ''' <param name="FAI_C18_3">Fatty Acid C18:3 Intake (g/day)</param>
    ''' <param name="FAI_Other">Other Fatty Acid Intake (g/day)</param>
    ''' <param name="FFA_Duodenal_C12_0">Free Fatty Acid C12:0 Intake Post Rumen (g/day)</param>
    ''' <param name="FFA_Duodenal_C14_0">Free Fatty Acid C14:0 Intake Post Rumen (g/day)</param>
    ''' <param name="FFA_Duodenal_C16_0">Free Fatty Acid C16:0 Intake Post Rumen(g/day)</param>
    ''' <param name="FFA_Duodenal_C16_1">Free Fatty Acid C16:1 Intake Post Rumen (g/day)</param>
    ''' <param name="FFA_Duodenal_C18_0">Free Fatty Acid C18:0 Intake Post Rumen (g/day)</param>
    ''' <param name="FFA_Duodenal_C18_1_Trans">Free Fatty Acid C18:1 Trans Intake Post Rumen (g/day)</param>
    ''' <param name="FFA_Duodenal_C18_1_Cis">Free Fatty Acid C18:1 Cis Intake Post Rumen (g/day)</param>
    ''' <param name="FFA_Duodenal_C18_2">Free Fatty Acid C18:2 Intake Post Rumen (g/day)</param>
    ''' <param name="FFA_Duodenal_C18_3">Free Fatty  Acid C18:3 Intake Post Rumen (g/day)</param>
    ''' <param name="FFA_Duodenal_Other">Other Free Fatty Acid Intake Post Rumen (g/day)</param>
    ''' <param name="Glycerol_Intake">Glycerol Intake</param>
    ''' <param name="Glycerol_Degraded">Glycerol Degraded</param>
    ''' <param name="Pigment_Intake">Pigment Intake</param>
    ''' <param name="Pigment_Degraded">Pigment Degraded</param>
    ''' <param name="Misc_Settings">Miscellaneous Model Settings to include on report</param>
    ''' <remarks>Created 6/9/11</remarks>
    ''' <history>Created 6/9/11
    ''' 010814 - Added average of bacteria AA comp instead of cow AA comp
    ''' 010917 - Added in duodenal FFA for the cfeed report
    ''' </history>
    Public Sub New(UseBactAshAdjust As Boolean, UseFatModel As Boolean, UseAvgBactAAComp As Boolean,
                   AA_CW_Comp As Single(), AA_NCW_Comp As Single(), AA_Avg_Bact_Comp As Single(), AA_CW_Digestibility As Single, AA_NCW_Digestibility As Single,
                   Feeds As Dictionary(Of String, clsFeed),
                   Rumen_FFA_Digestibility_C12_0 As Single, Rumen_FFA_Digestibility_C14_0 As Single, Rumen_FFA_Digestibility_C16_0 As Single, Rumen_FFA_Digestibility_C16_1 As Single, Rumen_FFA_Digestibility_C18_0 As Single,
                   Rumen_FFA_Digestibility_C18_1_Trans As Single, Rumen_FFA_Digestibility_C18_1_Cis As Single, Rumen_FFA_Digestibility_C18_2 As Single, Rumen_FFA_Digestibility_C18_3 As Single, Rumen_FFA_Digestibility_Other As Single,
                   ID_Glycerol As Single, ID_Pigment As Single,
                   FC_RE_TP As Single, FC_RE_CW As Single, FC_RE_NA As Single, FC_RE_Sugar As Single, FC_RE_StarchLike As Single, FC_RE_CHO As Single, FC_RE_EE As Single, FC_RE_Ash As Single,
                   NFC_RE_TP As Single, NFC_RE_CW As Single, NFC_RE_NA As Single, NFC_RE_Sugar As Single, NFC_RE_StarchLike As Single, NFC_RE_CHO As Single, NFC_RE_EE As Single, NFC_RE_Ash As Single,
                   Micro_RE_TP As Single, Micro_RE_CW As Single, Micro_RE_Ash As Single,
                   FC_ID_TP As Single, NFC_ID_TP As Single, FC_ID_BNA As Single, NFC_ID_BNA As Single, FC_ID_CW As Single, NFC_ID_CW As Single, FC_ID_CHO As Single, NFC_ID_CHO As Single,
                   FC_ID_Fat As Single, NFC_ID_Fat As Single, FC_ID_Ash As Single, NFC_ID_Ash As Single, Total_Feed_Ash As Single, Total_Feed_Ash_wo_CLFs As Single, Feed_ID_Ash As Single,
                   RUCA1 As Hashtable, RUCA2 As Hashtable, RUCA3 As Hashtable, RUCA4 As Hashtable, RUCB1 As Hashtable, RUCB2 As Hashtable, RUCB3 As Hashtable, RUCC As Hashtable,
                   RUPA As Hashtable, RUPB1 As Hashtable, RUPB2 As Hashtable, RUPB3 As Hashtable, RUPC As Hashtable,
                   Ash As Hashtable, EE_Intake As Hashtable, EE_Rumen_Degraded As Hashtable, kp As Hashtable, Lipolysis As Hashtable,
                   FAI_C12_0 As Hashtable, FAI_C14_0 As Hashtable, FAI_C16_0 As Hashtable, FAI_C16_1 As Hashtable, FAI_C18_0 As Hashtable,
                   FAI_C18_1_Trans As Hashtable, FAI_C18_1_Cis As Hashtable, FAI_C18_2 As Hashtable, FAI_C18_3 As Hashtable, FAI_Other As Hashtable,
                   FFA_Duodenal_C12_0 As Hashtable, FFA_Duodenal_C14_0 As Hashtable, FFA_Duodenal_C16_0 As Hashtable, FFA_Duodenal_C16_1 As Hashtable, FFA_Duodenal_C18_0 As Hashtable,
                   FFA_Duodenal_C18_1_Trans As Hashtable, FFA_Duodenal_C18_1_Cis As Hashtable, FFA_Duodenal_C18_2 As Hashtable, FFA_Duodenal_C18_3 As Hashtable, FFA_Duodenal_Other As Hashtable,
                   Glycerol_Intake As Hashtable, Glycerol_Degraded As Hashtable, Pigment_Intake As Hashtable, Pigment_Degraded As Hashtable, Misc_Settings As String)

        ' BadInputs is cleared before any member is assigned, so the check at the end sees only
        ' text added by the assignments in this constructor.
        BadInputs = ""

        Me.UseBactAshAdjust = UseBactAshAdjust
        Me.UseFatModel = UseFatModel
        Me.UseAvgBactAAComp = UseAvgBactAAComp

        ' Array.Copy writes into the arrays this instance already holds. Each of those arrays must
        ' already exist and be at least as long as the one passed in, or Array.Copy throws. A
        ' Nothing argument also throws. When the held array is longer, only the first Length
        ' entries are replaced and the rest keep their earlier values. Because the elements are
        ' Single values, later edits to the caller's arrays do not reach this instance.
        Array.Copy(AA_CW_Comp, Me.AA_CW_Comp, AA_CW_Comp.Length)
        Array.Copy(AA_NCW_Comp, Me.AA_NCW_Comp, AA_NCW_Comp.Length)
        Array.Copy(AA_Avg_Bact_Comp, Me.AA_Avg_Bact_Comp, AA_Avg_Bact_Comp.Length)

        Me.AA_CW_Digestibility = AA_CW_Digestibility
        Me.AA_NCW_Digestibility = AA_NCW_Digestibility

        ' Feeds is the only input allowed to be Nothing; it leaves an empty feed list rather than
        ' failing.
        Dim FoundFood As clsFeed
        ' A new list is built on every construction. It holds only the clsFeed objects, in the
        ' dictionary's enumeration order, and the feed-name keys are dropped.
        _Feeds = New List(Of clsFeed)
        If Feeds IsNot Nothing Then
            For Each kvp As KeyValuePair(Of String, clsFeed) In Feeds
                FoundFood = Feeds(kvp.Key)
                _Feeds.Add(FoundFood)
            Next
        End If

        ' These scalars are stored as given, with no range check in this constructor. The
        ' documented ones are fractions, so 0 to 1 is expected.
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

        Me.FC_RE_TP = FC_RE_TP
        Me.FC_RE_CW = FC_RE_CW
        Me.FC_RE_NA = FC_RE_NA
        Me.FC_RE_Sugar = FC_RE_Sugar
        Me.FC_RE_StarchLike = FC_RE_StarchLike
        Me.FC_RE_CHO = FC_RE_CHO
        Me.FC_RE_EE = FC_RE_EE
        Me.FC_RE_Ash = FC_RE_Ash
        Me.Micro_RE_TP = Micro_RE_TP
        Me.Micro_RE_CW = Micro_RE_CW
        Me.Micro_RE_Ash = Micro_RE_Ash

        Me.NFC_RE_TP = NFC_RE_TP
        Me.NFC_RE_CW = NFC_RE_CW
        Me.NFC_RE_NA = NFC_RE_NA
        Me.NFC_RE_Sugar = NFC_RE_Sugar
        Me.NFC_RE_StarchLike = NFC_RE_StarchLike
        Me.NFC_RE_CHO = NFC_RE_CHO
        Me.NFC_RE_EE = NFC_RE_EE
        Me.NFC_RE_Ash = NFC_RE_Ash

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
        Me.Total_Feed_Ash = Total_Feed_Ash
        Me.Total_Feed_Ash_wo_CLFs = Total_Feed_Ash_wo_CLFs
        Me.Feed_ID_Ash = Feed_ID_Ash

        _Misc_Settings = Misc_Settings

        ' Every table field is created here, before the property assignments further down run, so
        ' none of these fields is Nothing while those assignments execute.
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
        _EE_Intake = New Hashtable
        _EE_Rumen_Degraded = New Hashtable
        _kp = New Hashtable
        _Lipolysis = New Hashtable

        _FAI_C12_0 = New Hashtable
        _FAI_C14_0 = New Hashtable
        _FAI_C16_0 = New Hashtable
        _FAI_C16_1 = New Hashtable
        _FAI_C18_0 = New Hashtable
        _FAI_C18_1_Trans = New Hashtable
        _FAI_C18_1_Cis = New Hashtable
        _FAI_C18_2 = New Hashtable
        _FAI_C18_3 = New Hashtable
        _FAI_Other = New Hashtable

        _FFA_Duodenal_C12_0 = New Hashtable
        _FFA_Duodenal_C14_0 = New Hashtable
        _FFA_Duodenal_C16_0 = New Hashtable
        _FFA_Duodenal_C16_1 = New Hashtable
        _FFA_Duodenal_C18_0 = New Hashtable
        _FFA_Duodenal_C18_1_Trans = New Hashtable
        _FFA_Duodenal_C18_1_Cis = New Hashtable
        _FFA_Duodenal_C18_2 = New Hashtable
        _FFA_Duodenal_C18_3 = New Hashtable
        _FFA_Duodenal_Other = New Hashtable
        _FFA_Duodenal = New Hashtable

        _Glycerol_Intake = New Hashtable
        _Glycerol_Degraded = New Hashtable
        _Pigment_Intake = New Hashtable
        _Pigment_Degraded = New Hashtable

        ' Each table is cloned, so adding or removing entries in the caller's Hashtable after
        ' construction does not change this instance. Hashtable.Clone is shallow: the entries
        ' themselves are shared, not copied. Every Hashtable argument must be non-Nothing, because
        ' calling Clone on Nothing throws a NullReferenceException before the object is complete.
        Me.RUCA1 = CType(RUCA1.Clone, Hashtable)
        Me.RUCA2 = CType(RUCA2.Clone, Hashtable)
        Me.RUCA3 = CType(RUCA3.Clone, Hashtable)
        Me.RUCA4 = CType(RUCA4.Clone, Hashtable)
        Me.RUCB1 = CType(RUCB1.Clone, Hashtable)
        Me.RUCB2 = CType(RUCB2.Clone, Hashtable)
        Me.RUCB3 = CType(RUCB3.Clone, Hashtable)
        Me.RUCC = CType(RUCC.Clone, Hashtable)

        Me.RUPA = CType(RUPA.Clone, Hashtable)
        Me.RUPB1 = CType(RUPB1.Clone, Hashtable)
        Me.RUPB2 = CType(RUPB2.Clone, Hashtable)
        Me.RUPB3 = CType(RUPB3.Clone, Hashtable)
        Me.RUPC = CType(RUPC.Clone, Hashtable)

        Me.Ash = CType(Ash.Clone, Hashtable)
        Me.EE_Intake = CType(EE_Intake.Clone, Hashtable)
        Me.EE_Rumen_Degraded = CType(EE_Rumen_Degraded.Clone, Hashtable)
        Me.kp = CType(kp.Clone, Hashtable)
        Me.Lipolysis = CType(Lipolysis.Clone, Hashtable)

        Me.FAI_C12_0 = CType(FAI_C12_0.Clone, Hashtable)
        Me.FAI_C14_0 = CType(FAI_C14_0.Clone, Hashtable)
        Me.FAI_C16_0 = CType(FAI_C16_0.Clone, Hashtable)
        Me.FAI_C16_1 = CType(FAI_C16_1.Clone, Hashtable)
        Me.FAI_C18_0 = CType(FAI_C18_0.Clone, Hashtable)
        Me.FAI_C18_1_Trans = CType(FAI_C18_1_Trans.Clone, Hashtable)
        Me.FAI_C18_1_Cis = CType(FAI_C18_1_Cis.Clone, Hashtable)
        Me.FAI_C18_2 = CType(FAI_C18_2.Clone, Hashtable)
        Me.FAI_C18_3 = CType(FAI_C18_3.Clone, Hashtable)
        Me.FAI_Other = CType(FAI_Other.Clone, Hashtable)

        Me.FFA_Duodenal_C12_0 = CType(FFA_Duodenal_C12_0.Clone, Hashtable)
        Me.FFA_Duodenal_C14_0 = CType(FFA_Duodenal_C14_0.Clone, Hashtable)
        Me.FFA_Duodenal_C16_0 = CType(FFA_Duodenal_C16_0.Clone, Hashtable)
        Me.FFA_Duodenal_C16_1 = CType(FFA_Duodenal_C16_1.Clone, Hashtable)
        Me.FFA_Duodenal_C18_0 = CType(FFA_Duodenal_C18_0.Clone, Hashtable)
        Me.FFA_Duodenal_C18_1_Trans = CType(FFA_Duodenal_C18_1_Trans.Clone, Hashtable)
        Me.FFA_Duodenal_C18_1_Cis = CType(FFA_Duodenal_C18_1_Cis.Clone, Hashtable)
        Me.FFA_Duodenal_C18_2 = CType(FFA_Duodenal_C18_2.Clone, Hashtable)
        Me.FFA_Duodenal_C18_3 = CType(FFA_Duodenal_C18_3.Clone, Hashtable)
        Me.FFA_Duodenal_Other = CType(FFA_Duodenal_Other.Clone, Hashtable)
        FFA_Duodenal = CType(FFA_Duodenal.Clone, Hashtable)

        Me.Glycerol_Intake = CType(Glycerol_Intake.Clone, Hashtable)
        Me.Glycerol_Degraded = CType(Glycerol_Degraded.Clone, Hashtable)
        Me.Pigment_Intake = CType(Pigment_Intake.Clone, Hashtable)
        Me.Pigment_Degraded = CType(Pigment_Degraded.Clone, Hashtable)

        ' From here on, the constructor only creates the tables and never fills them. A new
        ' instance therefore starts with every one of them empty.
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

        _FeedDuodenal_C12_0 = New Hashtable
        _FeedDuodenal_C14_0 = New Hashtable
        _FeedDuodenal_C16_0 = New Hashtable
        _FeedDuodenal_C16_1 = New Hashtable
        _FeedDuodenal_C18_0 = New Hashtable
        _FeedDuodenal_C18_1_Trans = New Hashtable
        _FeedDuodenal_C18_1_Cis = New Hashtable
        _FeedDuodenal_C18_2 = New Hashtable
        _FeedDuodenal_C18_3 = New Hashtable
        _FeedDuodenal_Other = New Hashtable
        _FeedDuodenal_TFA = New Hashtable

        _Duodenal_C12_0 = New Hashtable
        _Duodenal_C14_0 = New Hashtable
        _Duodenal_C16_0 = New Hashtable
        _Duodenal_C16_1 = New Hashtable
        _Duodenal_C18_0 = New Hashtable
        _Duodenal_C18_1_Trans = New Hashtable
        _Duodenal_C18_1_Cis = New Hashtable
        _Duodenal_C18_2 = New Hashtable
        _Duodenal_C18_3 = New Hashtable
        _Duodenal_Other = New Hashtable
        _Duodenal_FA = New Hashtable
        _Glycerol = New Hashtable
        _Pigment = New Hashtable


        _FeedAbsorbed_C12_0 = New Hashtable
        _FeedAbsorbed_C14_0 = New Hashtable
        _FeedAbsorbed_C16_0 = New Hashtable
        _FeedAbsorbed_C16_1 = New Hashtable
        _FeedAbsorbed_C18_0 = New Hashtable
        _FeedAbsorbed_C18_1_Trans = New Hashtable
        _FeedAbsorbed_C18_1_Cis = New Hashtable
        _FeedAbsorbed_C18_2 = New Hashtable
        _FeedAbsorbed_C18_3 = New Hashtable
        _FeedAbsorbed_Other = New Hashtable
        _FeedAbsorbed_FA = New Hashtable

        _FFA_Absorbed_C12_0 = New Hashtable
        _FFA_Absorbed_C14_0 = New Hashtable
        _FFA_Absorbed_C16_0 = New Hashtable
        _FFA_Absorbed_C16_1 = New Hashtable
        _FFA_Absorbed_C18_0 = New Hashtable
        _FFA_Absorbed_C18_1_Trans = New Hashtable
        _FFA_Absorbed_C18_1_Cis = New Hashtable
        _FFA_Absorbed_C18_2 = New Hashtable
        _FFA_Absorbed_C18_3 = New Hashtable
        _FFA_Absorbed_Other = New Hashtable
        _FFA_Absorbed_FA = New Hashtable

        _Absorbed_C12_0 = New Hashtable
        _Absorbed_C14_0 = New Hashtable
        _Absorbed_C16_0 = New Hashtable
        _Absorbed_C16_1 = New Hashtable
        _Absorbed_C18_0 = New Hashtable
        _Absorbed_C18_1_Trans = New Hashtable
        _Absorbed_C18_1_Cis = New Hashtable
        _Absorbed_C18_2 = New Hashtable
        _Absorbed_C18_3 = New Hashtable
        _Absorbed_Other = New Hashtable
        _Absorbed_FA = New Hashtable
        _Glycerol_Absorbed = New Hashtable
        _Pigment_Absorbed = New Hashtable

        _Feed_MET_Flow = New Hashtable
        _Feed_LYS_Flow = New Hashtable
        _Feed_ARG_Flow = New Hashtable
        _Feed_THR_Flow = New Hashtable
        _Feed_LEU_Flow = New Hashtable
        _Feed_ILE_Flow = New Hashtable
        _Feed_VAL_Flow = New Hashtable
        _Feed_HIS_Flow = New Hashtable
        _Feed_PHE_Flow = New Hashtable
        _Feed_TRP_Flow = New Hashtable

        _Feed_MET_Abs = New Hashtable
        _Feed_LYS_Abs = New Hashtable
        _Feed_ARG_Abs = New Hashtable
        _Feed_THR_Abs = New Hashtable
        _Feed_LEU_Abs = New Hashtable
        _Feed_ILE_Abs = New Hashtable
        _Feed_VAL_Abs = New Hashtable
        _Feed_HIS_Abs = New Hashtable
        _Feed_PHE_Abs = New Hashtable
        _Feed_TRP_Abs = New Hashtable


        ' The message is built only when something was added, so an instance with acceptable
        ' inputs keeps BadInputs equal to "".
        If BadInputs <> "" Then
            ' The prefix is added before the trim. That keeps Length - 2 well above zero, since
            ' the prefix alone is 31 characters.
            BadInputs = "Incorrect Lower Tract Inputs:  " & BadInputs
            ' Left keeps all but the last two characters, which assumes every appended entry ends
            ' in a two-character separator. For example, a 45-character message keeps its first 43
            ' characters and then gets vbCrLf. Any report text that follows therefore starts on a
            ' new line.
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf
        End If

    End Sub
#End Region

End Class
