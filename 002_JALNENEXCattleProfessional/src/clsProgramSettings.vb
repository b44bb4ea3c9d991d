''' <summary>
''' The program-wide model settings: the nutrition model's switches and constants that each new or
''' loaded animal group is built with, the breed table (by breed name; the default member, so
''' ProgramSettings("Holstein") gives that breed) and the starting inputs for each animal type.
''' The constants start at the published CNCPS/NRC values; Nothing is returned for a breed that is
''' not in the table.
''' </summary>
Public Class clsProgramSettings

    ' Nutrition model switches
    Public Property Use_Fat_Model As Boolean = True
    Public Property UseVersion5PeptideModel As Boolean = False
    ''' <summary>
    ''' The rate equation is chosen by name as a string, so nothing here limits it to known names;
    ''' the default name is Seo.
    ''' </summary>
    Public Property PsgRateEquation As String = "Seo"
    Public Property Use_Bact_Ash_Adjust As Boolean = True
    Public Property Use_Avg_Bact_AA_Comp As Boolean = False
    Public Property Use_Pitt_CHO_B3_kd_Adj As Boolean = False
    ' Microbial growth: maintenance rates (/h) and yields (g cells/g carbohydrate) of the fiber (FC) and
    ' non-fiber (NFC) carbohydrate bacteria
    Public Property km_FC As Single = 0.05F
    ''' <summary>
    ''' The non-fiber bacteria's maintenance rate (0.15/h) is three times the fiber bacteria's
    ''' (0.05/h). Both yields below start at 0.4, so by default the two groups differ only in
    ''' maintenance.
    ''' </summary>
    Public Property km_NFC As Single = 0.15F
    Public Property Yld_FC As Single = 0.4F
    Public Property Yld_NFC As Single = 0.4F
    ' Nitrogen to protein factors, protein B3 rate source and energy constants
    Public Property N_Tissue_Constant As Single = 6.25F
    Public Property N_Milk_Constant As Single = 6.38F
    Public Property N_Feed_Constant As Single = 6.25F
    Public Property N_Micro_Constant As Single = 6.25F
    ''' <summary>
    ''' The protein B3 rate source is also named by a string; the default name points to the feed
    ''' library.
    ''' </summary>
    Public Property Protein_B3_kd As String = "Feed Library"
    Public Property Feed_ID_Ash As Single = 0.5F
    ''' <summary>
    ''' The 2.25 is the usual TDN weighting of digestible fat against carbohydrate and protein: 40 g
    ''' of digestible fat counts as 90 g of TDN.
    ''' </summary>
    Public Property Fat_TDN_Constant As Single = 2.25F
    ''' <summary>
    ''' 4.409 Mcal of DE per kg of TDN is the NRC conversion; a feed at 70% TDN works out to 0.70 ×
    ''' 4.409 ≈ 3.09 Mcal DE per kg.
    ''' </summary>
    Public Property DE_Constant As Single = 4.409F
    Public Property ME_Lact_NonDairy_Constant As Single = 0.82F
    Public Property ME_Lact_Dairy_Constant As Single = 1.01F
    ''' <summary>
    ''' NE_Lact_Constant and NELact_to_MELact_Beef further down both start at 0.644 but are separate
    ''' properties, so changing one leaves the other as it was.
    ''' </summary>
    Public Property NE_Lact_Constant As Single = 0.644F
    ' Bacterial composition (fractions) and intestinal digestibilities of its parts, for the fiber (FC)
    ' and non-fiber (NFC) carbohydrate bacteria and for bacteria as a whole (ID_)
    Public Property FC_CP As Single = 0.625F
    Public Property FC_TP As Single = 0.6F
    Public Property FC_CW As Single = 0.25F
    Public Property FC_NA As Single = 0.15F
    Public Property FC_Sugar As Single = 0
    Public Property FC_StarchLike As Single = 0
    Public Property FC_CHO As Single = 0.21F
    Public Property FC_Fat As Single = 0.12F
    Public Property FC_Ash As Single = 0.045F
    ''' <summary>
    ''' True protein and nucleic acids start fully digestible and cell wall not at all; carbohydrate
    ''' and fat start at 0.95 and ash at half.
    ''' </summary>
    Public Property FC_ID_TP As Single = 1
    Public Property FC_ID_BNA As Single = 1
    Public Property FC_ID_CW As Single = 0
    Public Property FC_ID_CHO As Single = 0.95F
    Public Property FC_ID_Fat As Single = 0.95F
    Public Property FC_ID_Ash As Single = 0.5F
    Public Property NFC_CP As Single = 0.625F
    Public Property NFC_TP As Single = 0.6F
    Public Property NFC_CW As Single = 0.25F
    Public Property NFC_NA As Single = 0.15F
    Public Property NFC_Sugar As Single = 0
    Public Property NFC_StarchLike As Single = 0
    Public Property NFC_CHO As Single = 0.21F
    Public Property NFC_Fat As Single = 0.12F
    Public Property NFC_Ash As Single = 0.045F
    Public Property NFC_ID_TP As Single = 1
    Public Property NFC_ID_BNA As Single = 1
    Public Property NFC_ID_CW As Single = 0
    Public Property NFC_ID_CHO As Single = 0.95F
    Public Property NFC_ID_Fat As Single = 0.95F
    Public Property NFC_ID_Ash As Single = 0.5F
    ''' <summary>
    ''' The whole-bacteria ID_ set starts with the same six values as the FC_ID_ and NFC_ID_ sets
    ''' but is held separately, so editing the per-group values does not change it.
    ''' </summary>
    Public Property ID_TP As Single = 1
    Public Property ID_BNA As Single = 1
    Public Property ID_CW As Single = 0
    Public Property ID_CHO As Single = 0.95F
    Public Property ID_Fat As Single = 0.95F
    Public Property ID_Ash As Single = 0.5F
    ' Amino acids (g/g protein) of bacterial cell wall (CW) and non-cell wall (NCW) protein, of the
    ' average bacteria (Avg), of body tissue and of milk; efficiencies of their use for maintenance,
    ' pregnancy and lactation
    Public Property MET_CW As Single = 0.024F
    Public Property LYS_CW As Single = 0.056F
    Public Property ARG_CW As Single = 0.0438F
    Public Property THR_CW As Single = 0.0544F
    Public Property LEU_CW As Single = 0.0768F
    Public Property ILE_CW As Single = 0.0567F
    Public Property VAL_CW As Single = 0.0608F
    Public Property HIS_CW As Single = 0.0174F
    Public Property PHE_CW As Single = 0.0516F
    Public Property TRP_CW As Single = 0.0163F
    Public Property MET_NCW As Single = 0.0268F
    Public Property LYS_NCW As Single = 0.082F
    Public Property ARG_NCW As Single = 0.0696F
    Public Property THR_NCW As Single = 0.0559F
    Public Property LEU_NCW As Single = 0.0751F
    Public Property ILE_NCW As Single = 0.0588F
    Public Property VAL_NCW As Single = 0.0616F
    Public Property HIS_NCW As Single = 0.0269F
    Public Property PHE_NCW As Single = 0.0516F
    Public Property TRP_NCW As Single = 0.0163F
    ''' <summary>
    ''' The Avg set is its own list and is not worked out here from the CW and NCW values. MET_Avg
    ''' at 0.026, for one, lies between MET_CW (0.024) and MET_NCW (0.0268) but is not their plain
    ''' mean (0.0254).
    ''' </summary>
    Public Property MET_Avg As Single = 0.026F
    Public Property LYS_Avg As Single = 0.079F
    Public Property ARG_Avg As Single = 0.051F
    Public Property THR_Avg As Single = 0.058F
    Public Property LEU_Avg As Single = 0.081F
    Public Property ILE_Avg As Single = 0.057F
    Public Property VAL_Avg As Single = 0.062F
    Public Property HIS_Avg As Single = 0.02F
    Public Property PHE_Avg As Single = 0.051F
    Public Property TRP_Avg As Single = 0.016F
    ''' <summary>
    ''' Cell wall amino acids start wholly indigestible (0) and non-cell wall ones wholly digestible
    ''' (1), the same as FC_ID_CW at 0 and FC_ID_TP at 1.
    ''' </summary>
    Public Property AA_Digest_CW As Single = 0
    Public Property AA_Digest_NCW As Single = 1
    Public Property MET_Tissue As Single = 0.0197F
    Public Property LYS_Tissue As Single = 0.0637F
    Public Property ARG_Tissue As Single = 0.033F
    Public Property THR_Tissue As Single = 0.039F
    Public Property LEU_Tissue As Single = 0.067F
    Public Property ILE_Tissue As Single = 0.0284F
    Public Property VAL_Tissue As Single = 0.0403F
    Public Property HIS_Tissue As Single = 0.0247F
    Public Property PHE_Tissue As Single = 0.0353F
    Public Property TRP_Tissue As Single = 0.0049F
    Public Property MET_Milk As Single = 0.0271F
    Public Property LYS_Milk As Single = 0.0762F
    Public Property ARG_Milk As Single = 0.034F
    Public Property THR_Milk As Single = 0.0372F
    Public Property LEU_Milk As Single = 0.0918F
    Public Property ILE_Milk As Single = 0.0579F
    Public Property VAL_Milk As Single = 0.0589F
    Public Property HIS_Milk As Single = 0.0274F
    Public Property PHE_Milk As Single = 0.0475F
    Public Property TRP_Milk As Single = 0.0151F
    ''' <summary>
    ''' Maintenance efficiency starts at 0.85 for every amino acid except LEU, ILE and VAL, which
    ''' start at 0.66.
    ''' </summary>
    Public Property MET_Maint As Single = 0.85F
    Public Property LYS_Maint As Single = 0.85F
    Public Property ARG_Maint As Single = 0.85F
    Public Property THR_Maint As Single = 0.85F
    Public Property LEU_Maint As Single = 0.66F
    Public Property ILE_Maint As Single = 0.66F
    Public Property VAL_Maint As Single = 0.66F
    Public Property HIS_Maint As Single = 0.85F
    Public Property PHE_Maint As Single = 0.85F
    Public Property TRP_Maint As Single = 0.85F
    ''' <summary>
    ''' All ten pregnancy efficiencies start at the one value 0.85.
    ''' </summary>
    Public Property MET_Preg As Single = 0.85F
    Public Property LYS_Preg As Single = 0.85F
    Public Property ARG_Preg As Single = 0.85F
    Public Property THR_Preg As Single = 0.85F
    Public Property LEU_Preg As Single = 0.85F
    Public Property ILE_Preg As Single = 0.85F
    Public Property VAL_Preg As Single = 0.85F
    Public Property HIS_Preg As Single = 0.85F
    Public Property PHE_Preg As Single = 0.85F
    Public Property TRP_Preg As Single = 0.85F
    ''' <summary>
    ''' Lactation efficiencies vary by amino acid, from 0.35 for ARG up to 0.98 for MET and PHE.
    ''' </summary>
    Public Property MET_Lact As Single = 0.98F
    Public Property LYS_Lact As Single = 0.82F
    Public Property ARG_Lact As Single = 0.35F
    Public Property THR_Lact As Single = 0.78F
    Public Property LEU_Lact As Single = 0.72F
    Public Property ILE_Lact As Single = 0.66F
    Public Property VAL_Lact As Single = 0.62F
    Public Property HIS_Lact As Single = 0.96F
    Public Property PHE_Lact As Single = 0.98F
    Public Property TRP_Lact As Single = 0.85F
    ' Activity (NRC): kcal/kg per hour standing, per position change, per km flat and per km sloped
    Public Property Coeff_Standing As Single = 0.1F
    Public Property Coeff_Position As Single = 0.062F
    Public Property Coeff_Flat As Single = 0.621F
    Public Property Coeff_Slope As Single = 6.69F
    ' Pregnancy and lactation efficiencies, lactation curve and mature weight targets by lactation
    Public Property Bell_Preg_NE_to_ME As Single = 0.14F
    Public Property Bell_Preg_NP_to_MP As Single = 0.33F
    Public Property BeefNRC_Preg_NE_to_ME As Single = 0.13F
    Public Property BeefNRC_Preg_NP_to_MP As Single = 0.5F
    ''' <summary>
    ''' 8.5 weeks is 59.5 days into lactation.
    ''' </summary>
    Public Property Week_of_Peak_Lact As Single = 8.5F
    Public Property Beef_Milk_Adj_24mo As Single = 0.74F
    Public Property Beef_Milk_Adj_36mo As Single = 0.88F
    Public Property NELact_to_MELact_Beef As Single = 0.644F
    Public Property NPLact_to_MPLact_Dairy As Single = 0.67F
    Public Property NPLact_to_MPLact_Beef As Single = 0.65F
    Public Property Maint_NP_to_MP As Single = 0.67F
    ''' <summary>
    ''' Targets are fractions of mature weight: for a 600 kg mature dairy cow the first-lactation
    ''' target is 0.82 × 600 = 492 kg and the second 0.92 × 600 = 552 kg. Beef and dairy differ only
    ''' in the first lactation (0.80 against 0.82), and both reach 1 after the third.
    ''' </summary>
    Public Property Target_1st_Lact_Beef As Single = 0.8F
    Public Property Target_2nd_Lact_Beef As Single = 0.92F
    Public Property Target_3rd_Lact_Beef As Single = 0.96F
    Public Property Target_gt3rd_Lact_Beef As Single = 1
    Public Property Target_1st_Lact_Dairy As Single = 0.82F
    Public Property Target_2nd_Lact_Dairy As Single = 0.92F
    Public Property Target_3rd_Lact_Dairy As Single = 0.96F
    Public Property Target_gt3rd_Lact_Dairy As Single = 1
    ' Fat model: fatty acids from carbohydrate fermentation and in rumen microbes (g/100 g), intestinal
    ' digestibilities of free fatty acids, glycerol and pigment, and biohydrogenation rates (A, B)
    Public Property FtCHO_C16_0 As Single = 1
    Public Property FtCHO_C16_1 As Single = 0.1F
    Public Property FtCHO_C18_0 As Single = 10
    Public Property FtCHO_C_Other As Single = 1
    Public Property RumenFA_C16_0 As Single = 1
    Public Property RumenFA_C16_1 As Single = 0.1F
    Public Property RumenFA_C18_0 As Single = 10
    Public Property RumenFA_C_Other As Single = 0.1F
    ''' <summary>
    ''' Most free fatty acids start at 0.8 intestinal digestibility; C16:0 starts at 0.75, and C18:0
    ''' and the other fatty acids at 0.7.
    ''' </summary>
    Public Property Rumen_FFA_Digest_C12 As Single = 0.8F
    Public Property Rumen_FFA_Digest_C14 As Single = 0.8F
    Public Property Rumen_FFA_Digest_C16_0 As Single = 0.75F
    Public Property Rumen_FFA_Digest_C16_1 As Single = 0.8F
    Public Property Rumen_FFA_Digest_C18_0 As Single = 0.7F
    Public Property Rumen_FFA_Digest_C18_1_Trans As Single = 0.8F
    Public Property Rumen_FFA_Digest_C18_1_Cis As Single = 0.8F
    Public Property Rumen_FFA_Digest_C18_2 As Single = 0.8F
    Public Property Rumen_FFA_Digest_C18_3 As Single = 0.8F
    Public Property Rumen_FFA_Digest_C_Other As Single = 0.7F
    ''' <summary>
    ''' Pigment starts with neither rumen breakdown (kd 0) nor intestinal digestion (ID 0), while
    ''' glycerol breaks down at 0.2 and is fully digestible.
    ''' </summary>
    Public Property Rumen_kd_Glycerol As Single = 0.2F
    Public Property Rumen_kd_Pigment As Single = 0
    Public Property ID_Glycerol As Single = 1
    Public Property ID_Pigment As Single = 0
    ''' <summary>
    ''' Each biohydrogenation rate has an A and a B value. Every B starts at 0.3, while the A values
    ''' range from 10 for trans C18:1 to 100 for C16:1 and C18:3.
    ''' </summary>
    Public Property Kb161_A As Single = 100
    Public Property Kb161_B As Single = 0.3F
    Public Property Kb181_Trans_A As Single = 10
    Public Property Kb181_Trans_B As Single = 0.3F
    Public Property Kb181_Cis_A As Single = 50
    Public Property Kb181_Cis_B As Single = 0.3F
    Public Property Kb182_A As Single = 50
    Public Property Kb182_B As Single = 0.3F
    Public Property Kb183_A As Single = 100
    Public Property Kb183_B As Single = 0.3F

    ''' <summary>
    ''' Keyed by breed name with the default comparer, so lookups are case-sensitive: Holstein is
    ''' found, holstein is not. Only Add_Breed fills it, and only the constructor calls Add_Breed.
    ''' </summary>
    Private ReadOnly Breeds As New Dictionary(Of String, clsBreedDefaults)

    ''' <summary>
    ''' The starting inputs of a new animal group, keyed by animal type.
    ''' </summary>
    Public ReadOnly Property CattleInputsDefaults As New Dictionary(Of String, clsCattleInputsDefaults)

    ''' <summary>
    ''' Builds the whole breed table first and then one set of starting inputs per animal type.
    ''' Nothing is loaded from outside, so every instance starts with the same content.
    ''' </summary>
    Public Sub New()
        ' Breed table: NEm (Mcal/kg^0.75 SBW), birth weight (kg), peak milk (kg/day), milk fat and
        ' protein (%), breeding weight as a fraction of mature weight and hide thickness (1 thin to 3
        ' thick).
        Add_Breed("Angus", 0.077F, 31, 8, 4, 3.4F, 0.6F, 2)
        Add_Breed("Ayrshire", 0.092F, 34, 12, 4, 3.3F, 0.55F, 1)
        Add_Breed("Brown Swiss", 0.092F, 45, 12, 4.1F, 3.5F, 0.55F, 1)
        Add_Breed("Braford", 0.069F, 36, 7, 4, 3.4F, 0.6F, 1)
        Add_Breed("Brahman", 0.069F, 31, 8, 4, 3.4F, 0.6F, 1)
        Add_Breed("Brangus", 0.069F, 33, 8, 4, 3.4F, 0.6F, 1)
        Add_Breed("Braunvieh", 0.092F, 39, 12, 4, 3.4F, 0.6F, 2)
        Add_Breed("Canchin", 0.069F, 35, 8, 4, 3.4F, 0.6F, 1)
        Add_Breed("Charolais", 0.077F, 39, 9, 4, 3.4F, 0.6F, 2)
        Add_Breed("Chianina", 0.077F, 41, 6, 4, 3.4F, 0.6F, 2)
        Add_Breed("Friesian", 0.092F, 40, 12, 3.8F, 3.2F, 0.55F, 1)
        Add_Breed("Galloway", 0.077F, 36, 8, 4, 3.4F, 0.6F, 3)
        Add_Breed("Gelbvieh", 0.092F, 39, 11.5F, 4, 3.4F, 0.6F, 2)
        Add_Breed("Guernsey", 0.092F, 36, 12, 4.6F, 3.5F, 0.55F, 1)
        Add_Breed("Gir", 0.069F, 30, 8, 4.5F, 3.4F, 0.6F, 1)
        Add_Breed("Guzeratb", 0.069F, 32, 8, 4, 3.4F, 0.6F, 1)
        Add_Breed("Hereford", 0.077F, 36, 7, 4, 3.4F, 0.6F, 3)
        Add_Breed("Holstein", 0.092F, 43, 15, 3.7F, 3.1F, 0.55F, 1)
        Add_Breed("Jersey", 0.092F, 31, 12, 4.9F, 3.7F, 0.55F, 1)
        Add_Breed("Limousin", 0.077F, 37, 9, 4, 3.4F, 0.6F, 2)
        Add_Breed("Longhorn", 0.077F, 33, 5, 4, 3.4F, 0.6F, 2)
        Add_Breed("Maine Anjou", 0.092F, 40, 9, 4, 3.4F, 0.6F, 2)
        Add_Breed("Nellore", 0.069F, 32, 7, 4, 3.4F, 0.6F, 1)
        Add_Breed("Piedmontese", 0.077F, 38, 7, 4, 3.4F, 0.6F, 2)
        Add_Breed("Pinzgauer", 0.092F, 38, 11, 4, 3.4F, 0.6F, 2)
        Add_Breed("Polled Hereford", 0.077F, 33, 7, 4, 3.4F, 0.6F, 3)
        Add_Breed("Red Poll", 0.092F, 36, 10, 4, 3.4F, 0.6F, 2)
        Add_Breed("Sahiwalb", 0.069F, 38, 8, 4.5F, 3.4F, 0.6F, 1)
        Add_Breed("Salers", 0.077F, 35, 9, 4, 3.4F, 0.6F, 2)
        Add_Breed("Santa Gertudis", 0.069F, 33, 8, 4, 3.4F, 0.6F, 1)
        Add_Breed("Shorthorn", 0.077F, 37, 8.5F, 4, 3.4F, 0.6F, 2)
        Add_Breed("Simmental", 0.092F, 39, 12, 4, 3.4F, 0.6F, 2)
        Add_Breed("South Devon", 0.077F, 33, 8, 4, 3.4F, 0.6F, 2)
        Add_Breed("Tarentaise", 0.092F, 33, 9, 4, 3.4F, 0.6F, 2)
        Add_Breed("Wagyu", 0.077F, 28, 6, 4, 3.4F, 0.6F, 2)
        Add_Breed("Bonsmara", 0.077F, 35, 8, 4, 3.4F, 0.6F, 1)
        ' The sheep and goat entries that FarmDB_Get_Cattle names for their animal types (they carry no
        ' breed of their own).
        Add_Breed("Sheep", 0.056F, 4, 2.5F, 6.5F, 5.5F, 0.6F, 1)
        Add_Breed("Lamb", 0.056F, 4, 2.5F, 6.5F, 5.5F, 0.6F, 1)
        Add_Breed("Goat", 0.07F, 3.5F, 3.5F, 3.5F, 3.2F, 0.6F, 1)
        Add_Breed("Kid", 0.07F, 3.5F, 3.5F, 3.5F, 3.2F, 0.6F, 1)
        Add_Breed("Meat Goat", 0.07F, 3.5F, 1.5F, 4.5F, 3.5F, 0.6F, 1)
        Add_Breed("Meat Kid", 0.07F, 3.5F, 1.5F, 4.5F, 3.5F, 0.6F, 1)
        ' These twelve names are the only keys of CattleInputsDefaults, and each
        ' clsCattleInputsDefaults is built from its own name. Reading a type not listed here
        ' through the dictionary's indexer throws KeyNotFoundException, so a new type needs its
        ' name added here.
        For Each AT As String In New String() {"Lactating Dairy Cow", "Dry Cow", "Replacement Heifer", "Growing/Finishing",
                                               "Lactating Beef Cow", "Dual Purpose", "Lactating Sheep", "Dry Sheep",
                                               "Growing Sheep", "Lactating Goat", "Dry Goat", "Growing Goat"}
            CattleInputsDefaults.Add(AT, New clsCattleInputsDefaults(AT))
        Next
    End Sub

    ''' <summary>
    ''' Breeds.Add throws ArgumentException on a name already present, so every name passed from the
    ''' constructor must be distinct, as the current list is.
    ''' </summary>
    Private Sub Add_Breed(ByVal Name As String, ByVal NEm As Single, ByVal BirthWt As Single, ByVal PeakMilk As Single, ByVal MilkFat As Single,
                          ByVal MilkProtein As Single, ByVal Target_1st_Breeding As Single, ByVal HideThickness As Single)
        Dim B As New clsBreedDefaults
        With B
            .Breed = Name
            .NEm = NEm
            .BirthWt = BirthWt
            .PeakMilk = PeakMilk
            .MilkFat = MilkFat
            .MilkProtein = MilkProtein
            .Target_1st_Breeding = Target_1st_Breeding
            .HideThickness = HideThickness
        End With
        Breeds.Add(Name, B)
    End Sub

    ''' <summary>
    ''' As the default member, this is what ProgramSettings(...) indexing calls. It defers to Breed,
    ''' so both return the same result.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Breed_Name As String) As clsBreedDefaults
        Get
            Return Breed(Breed_Name)
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing both for a name missing from the table and for a Nothing name.
    ''' </summary>
    Public Function Breed(ByVal Breed_Name As String) As clsBreedDefaults
        Dim B As clsBreedDefaults = Nothing
        ' The Nothing check is needed because Dictionary.TryGetValue throws ArgumentNullException
        ' on a Nothing key. On a miss, TryGetValue leaves B at Nothing.
        If Not IsNothing(Breed_Name) Then Breeds.TryGetValue(Breed_Name, B)
        Return B
    End Function

    ''' <summary>
    ''' A second name for Breed, with the same lookup and the same Nothing on a miss.
    ''' </summary>
    Public Function BreedDefaults(ByVal Breed_Name As String) As clsBreedDefaults
        Return Breed(Breed_Name)
    End Function

End Class
