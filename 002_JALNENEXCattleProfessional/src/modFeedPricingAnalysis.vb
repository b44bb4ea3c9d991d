' Builds the catalogue of nutrients used by feed pricing analysis and turns feeds into clsFPAFeed
' rows for that analysis. SetupFPANutrientsList fills the shared FPANutrientsList, and most
' routines here fall back to that list whenever a caller passes Nothing or an empty list; both
' Create...FPAFeeds functions call SetupFPANutrientsList themselves if the catalogue is still
' empty. Name lists are taken from the catalogue and can be filtered by each entry's Source text,
' "clsFeed" or "clsCattle", before being handed to the clsFPAFeed constructors. The cattle path
' first uses CreateFPACattleObj to put every feed into a copy of the group's ration and evaluate
' it. CullEmptyNutrientsFromFPAFeeds then removes all-zero nutrients in place, keeping the names
' list and each feed's NutNames, NutValues and Nutrients aligned by position.
Imports System.Text
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Holds shared state for the whole program, so the public lists below are visible to every caller
''' and are replaced or refilled by the Setup routines.
''' </summary>
Module modFeedPricingAnalysis

    ''' <summary>
    ''' Chooses which text field of an FPANutrient a lookup compares against.
    ''' GetFPANutrientFormatStr handles only PropertyName and ColHeaderName, so passing LongName
    ''' leaves its index at -1 and returns the default format.
    ''' </summary>
    Public Enum FPANutrientNameType
        PropertyName = 0
        ColHeaderName = 1
        LongName = 2
    End Enum

    ''' <summary>
    ''' Filter for the Create...NamesList functions. clsFeedOnly keeps entries whose Source is
    ''' exactly "clsFeed", and clsCattleOnly keeps entries whose Source is exactly "clsCattle". All,
    ''' and any value outside the three, keeps every entry.
    ''' </summary>
    Public Enum FPANutrientSource
        All = 0
        clsFeedOnly = 1
        clsCattleOnly = 2
    End Enum

    ''' <summary>
    ''' One catalogue entry, pairing the property name used to read a nutrient with its display
    ''' texts, its unit labels and the spreadsheet cell type that sets its number format.
    ''' </summary>
    Public Structure FPANutrient
        ''' <summary>
        ''' A 1-based running number assigned in insertion order by SetupFPANutrientsList. The lists
        ''' in this module are walked in list order and are never sorted by this value.
        ''' </summary>
        Public DisplayOrder As Integer
        ''' <summary>
        ''' The key used by CreateSelectedFPANutsList (case-insensitive),
        ''' FilterNutrientNamesBySource and GetFPANutrientFormatStr (both case-sensitive), and the
        ''' text placed in the name lists handed to clsFPAFeed.
        ''' </summary>
        Public PropertyName As String
        ''' <summary>
        ''' Column header text. It can differ from PropertyName, for example "aNDFom" for the entry
        ''' whose PropertyName is "NDF", so lookups by ColHeaderName must use the header text.
        ''' </summary>
        Public ColHeaderName As String
        Public LongName As String
        Public Description As String
        Public ToolTipText As String
        ''' <summary>
        ''' EnglishUnits and MetricUnits are stored side by side. Each entry fills them in that
        ''' order, for example Mcal/lb then Mcal/kg.
        ''' </summary>
        Public EnglishUnits As String
        Public MetricUnits As String
        ''' <summary>
        ''' Compared as exact, case-sensitive text against "clsFeed" and "clsCattle" by the filters
        ''' below. Any other text matches neither source filter and survives only an All filter.
        ''' </summary>
        Public Source As String
        ''' <summary>
        ''' Typed as Object. GetFPANutrientFormatStr casts it to NumberCellType to read
        ''' DecimalPlaces and falls back to "0.00" when that cast or read fails.
        ''' </summary>
        Public CellType As Object
        ''' <summary>
        ''' Copies each argument into the field at the same position without any checks, so argument
        ''' order must match the field list exactly.
        ''' </summary>
        Public Sub New(ByVal DisplayOrd As Integer, ByVal PropertyNam As String, ByVal ColHeaderNam As String,
                       ByVal LongNam As String, ByVal Desc As String, ByVal ToolTipTxt As String,
                       ByVal EnglishUnts As String, ByVal MetricUnts As String, ByVal Sourc As String, ByVal CellTyp As Object)
            DisplayOrder = DisplayOrd
            PropertyName = PropertyNam
            ColHeaderName = ColHeaderNam
            LongName = LongNam
            Description = Desc
            ToolTipText = ToolTipTxt
            EnglishUnits = EnglishUnts
            MetricUnits = MetricUnts
            Source = Sourc
            CellType = CellTyp
        End Sub
    End Structure

    Public GeneralDecimal2CT As New NumberCellType
    ''' <summary>
    ''' The master catalogue, and the default for every lookup in this module. It stays empty until
    ''' SetupFPANutrientsList runs.
    ''' </summary>
    Public FPANutrientsList As New List(Of FPANutrient)
    ''' <summary>
    ''' Cleared and refilled in place by SetupFPANutPropertyNamesList rather than replaced, so any
    ''' code holding this same list object sees the new contents.
    ''' </summary>
    Public FPANutPropertyNamesList As New List(Of String)
    ''' <summary>
    ''' Cleared and refilled in place by SetupFPANutColHdrNamesList, in the same order as the
    ''' catalogue it is built from.
    ''' </summary>
    Public FPANutColHdrNamesList As New List(Of String)
    Public FPANutValues As New List(Of List(Of Single))
    ''' <summary>
    ''' Default for the CullEmptyNutrients parameter of both Create...FPAFeeds functions, so
    ''' all-zero nutrients are dropped unless a caller passes False.
    ''' </summary>
    Public Const CullEmptyNutrientsDefault As Boolean = True
    ''' <summary>
    ''' Dry-matter amount CreateFPACattleObj gives each feed that is missing from the ration or fed
    ''' at zero or less. The cattle path also passes it on to each clsFPAFeed.
    ''' </summary>
    Public Const DMAmtToAddDefault As Single = 0.01

    ''' <summary>
    ''' Rebuilds the catalogue with 55 entries: first 21 entries with Source "clsCattle", then 34
    ''' with Source "clsFeed". A source filter therefore returns one contiguous block in this order.
    ''' Every display text and unit label goes through RM.GetString, while PropertyName and Source
    ''' stay as fixed text because they are matched by exact comparison elsewhere.
    ''' </summary>
    Public Sub SetupFPANutrientsList()

        ' Counter for DisplayOrder. It is incremented after every Add, so ME gets 1 and the last
        ' entry, Cl, gets 55.
        Dim Dsp As Integer = 1

        ' Assigns a new list instead of clearing the old one. Code that kept a reference to the
        ' earlier FPANutrientsList object keeps the old entries, and calling this routine again
        ' never duplicates entries.
        FPANutrientsList = New List(Of FPANutrient)

        ' Start of the 21 "clsCattle" entries. Their PropertyNames all begin with "Opt_".
        ' CreateFPAFeedsFromclsCattle includes them by default, while CreateFPAFeedsFromclsFeeds
        ' leaves them out by default.
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_ME_Conc", RM.GetString("ME"), RM.GetString("Metabolizable Energy"),
                                             RM.GetString("Metabolizable Energy per Unit Mass"), RM.GetString("Metabolizable Energy per Unit Mass"),
                                             RM.GetString("Mcal/lb"), RM.GetString("Mcal/kg"), "clsCattle", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_MP_Conc", RM.GetString("MP"), RM.GetString("Metabolizable Protein"),
                                             RM.GetString("Metabolizable Protein per Unit Mass"), RM.GetString("Metabolizable Protein per Unit Mass"),
                                             RM.GetString("g/lb"), RM.GetString("g/kg"), "clsCattle", Decimal2Cell))
        Dsp = Dsp + 1
        ' Total digestible nutrients is the only entry given Decimal0Cell, so its format string
        ' can differ from its neighbours.
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_aTDN", RM.GetString("aTDN"), RM.GetString("Total Digestible Nutrient"),
                                             RM.GetString("Total Digestible Nutrient as Percent"), RM.GetString("Total Digestible Nutrient as Percent"),
                                             RM.GetString("%"), RM.GetString("%"), "clsCattle", Decimal0Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_NEg_Conc", RM.GetString("NEg"), RM.GetString("Net Energy for Gain"),
                                             RM.GetString("Net Energy for Gain"), RM.GetString("Net Energy for Gain"),
                                             RM.GetString("Mcal/lb"), RM.GetString("Mcal/kg"), "clsCattle", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_NEm_Conc", RM.GetString("NEm"), RM.GetString("Net Energy for Maintenance"),
                                             RM.GetString("Net Energy for Maintenance"), RM.GetString("Net Energy for Maintenance"),
                                             RM.GetString("Mcal/lb"), RM.GetString("Mcal/kg"), "clsCattle", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_NEl_Conc", RM.GetString("NEl"), RM.GetString("Net Energy for Lactation"),
                                             RM.GetString("Net Energy for Lactation"), RM.GetString("Net Energy for Lactation"),
                                             RM.GetString("Mcal/lb"), RM.GetString("Mcal/kg"), "clsCattle", Decimal2Cell))
        Dsp = Dsp + 1
        ' Ten amino-acid entries expressed per gram of metabolizable protein follow, all with
        ' Decimal3Cell. Their column headers end in "MP", which separates them from the "CP"
        ' entries later whose LongName text is the same.
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_MET_Conc", RM.GetString("MET MP"), RM.GetString("Methionine"),
                                             RM.GetString("Methionine in grams per gram MP"), RM.GetString("Methionine in grams per gram MP"),
                                             RM.GetString("g/g MP"), RM.GetString("g/g MP"), "clsCattle", Decimal3Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_LYS_Conc", RM.GetString("LYS MP"), RM.GetString("Lysine"),
                                             RM.GetString("Lysine in grams per gram MP"), RM.GetString("Lysine in grams per gram MP"),
                                             RM.GetString("g/g MP"), RM.GetString("g/g MP"), "clsCattle", Decimal3Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_ARG_Conc", RM.GetString("ARG MP"), RM.GetString("Arginine"),
                                             RM.GetString("Arginine in grams per gram MP"), RM.GetString("Arginine in grams per gram MP"),
                                             RM.GetString("g/g MP"), RM.GetString("g/g MP"), "clsCattle", Decimal3Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_THR_Conc", RM.GetString("THR MP"), RM.GetString("Threonine"),
                                             RM.GetString("Threonine in grams per gram MP"), RM.GetString("Threonine in grams per gram MP"),
                                             RM.GetString("g/g MP"), RM.GetString("g/g MP"), "clsCattle", Decimal3Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_LEU_Conc", RM.GetString("LEU MP"), RM.GetString("Leucine"),
                                             RM.GetString("Leucine in grams per gram MP"), RM.GetString("Leucine in grams per gram MP"),
                                             RM.GetString("g/g MP"), RM.GetString("g/g MP"), "clsCattle", Decimal3Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_ILE_Conc", RM.GetString("ILE MP"), RM.GetString("Isoleucine"),
                                             RM.GetString("Isoleucine in grams per gram MP"), RM.GetString("Isoleucine in grams per gram MP"),
                                             RM.GetString("g/g MP"), RM.GetString("g/g MP"), "clsCattle", Decimal3Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_VAL_Conc", RM.GetString("VAL MP"), RM.GetString("Valine"),
                                             RM.GetString("Valine in grams per gram MP"), RM.GetString("Valine in grams per gram MP"),
                                             RM.GetString("g/g MP"), RM.GetString("g/g MP"), "clsCattle", Decimal3Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_HIS_Conc", RM.GetString("HIS MP"), RM.GetString("Histidine"),
                                             RM.GetString("Histidine in grams per gram MP"), RM.GetString("Histidine in grams per gram MP"),
                                             RM.GetString("g/g MP"), RM.GetString("g/g MP"), "clsCattle", Decimal3Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_PHE_Conc", RM.GetString("PHE MP"), RM.GetString("Phenylalanine"),
                                             RM.GetString("Phenylalanine in grams per gram MP"), RM.GetString("Phenylalanine in grams per gram MP"),
                                             RM.GetString("g/g MP"), RM.GetString("g/g MP"), "clsCattle", Decimal3Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_TRP_Conc", RM.GetString("TRP MP"), RM.GetString("Tryptophan"),
                                             RM.GetString("Tryptophan in grams per gram MP"), RM.GetString("Tryptophan in grams per gram MP"),
                                             RM.GetString("g/g MP"), RM.GetString("g/g MP"), "clsCattle", Decimal3Cell))
        Dsp = Dsp + 1
        ' Four plus one fermentable fractions as percent of dry matter. These are still
        ' "clsCattle" entries, so they are dropped by the clsFeedOnly default of
        ' CreateFPAFeedsFromclsFeeds.
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_Ferm_CHO_Conc", RM.GetString("Ferm CHO"), RM.GetString("Fermentable Carbohydrate"),
                                             RM.GetString("Fermentable Carbohydrate as Percent of Dry Matter"), RM.GetString("Fermentable Carbohydrate as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsCattle", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_Ferm_Fiber_Conc", RM.GetString("Ferm Fiber"), RM.GetString("Fermentable Fiber"),
                                             RM.GetString("Fermentable Fiber as Percent of Dry Matter"), RM.GetString("Fermentable Fiber as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsCattle", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_Ferm_Starch_Conc", RM.GetString("Ferm Starch"), RM.GetString("Fermentable Starch"),
                                             RM.GetString("Fermentable Starch as Percent of Dry Matter"), RM.GetString("Fermentable Starch as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsCattle", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_Ferm_Sugar_Conc", RM.GetString("Ferm Sugar"), RM.GetString("Fermentable Sugar"),
                                             RM.GetString("Fermentable Sugar as Percent of Dry Matter"), RM.GetString("Fermentable Sugar as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsCattle", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Opt_Ferm_Sol_Fiber_Conc", RM.GetString("Ferm Sol Fiber"), RM.GetString("Fermentable Soluble Fiber"),
                                             RM.GetString("Fermentable Soluble Fiber as Percent of Dry Matter"), RM.GetString("Fermentable Soluble Fiber as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsCattle", Decimal2Cell))
        Dsp = Dsp + 1
        ' Start of the 34 "clsFeed" entries. These are the only names CreateFPAFeedsFromclsFeeds
        ' uses when the caller gives no names.
        FPANutrientsList.Add(New FPANutrient(Dsp, "CP", RM.GetString("CP"), RM.GetString("Crude Protein"),
                                             RM.GetString("Crude Protein as Percent of Dry Matter"), RM.GetString("Crude Protein as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "SP", RM.GetString("SP"), RM.GetString("Soluble Protein"),
                                             RM.GetString("Soluble Protein as Percent of Dry Matter"), RM.GetString("Soluble Protein as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "NFC", RM.GetString("NFC"), RM.GetString("Non Fiber Carbohydrate"),
                                             RM.GetString("Non Fiber Carbohydrate as Percent of Dry Matter"), RM.GetString("Non Fiber Carbohydrate as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Sugar", RM.GetString("Sugar"), RM.GetString("Sugar"),
                                             RM.GetString("Sugar as Percent of Dry Matter"), RM.GetString("Sugar as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Starch", RM.GetString("Starch"), RM.GetString("Starch"),
                                             RM.GetString("Starch as Percent of Dry Matter"), RM.GetString("Starch as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "ADF", RM.GetString("ADF"), RM.GetString("Acid Detergent Fiber"),
                                             RM.GetString("Acid Detergent Fiber as Percent of Dry Matter"), RM.GetString("Acid Detergent Fiber as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        ' PropertyName "NDF" is paired with the column header "aNDFom". A lookup by header must
        ' use "aNDFom", and a lookup by property must use "NDF".
        FPANutrientsList.Add(New FPANutrient(Dsp, "NDF", RM.GetString("aNDFom"), RM.GetString("Neutral Detergent Fiber"),
                                             RM.GetString("Neutral Detergent Fiber as Percent of Dry Matter"), RM.GetString("Neutral Detergent Fiber as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        ' The only entry whose units are percent of NDF rather than percent of dry matter.
        FPANutrientsList.Add(New FPANutrient(Dsp, "peNDF", RM.GetString("peNDF"), RM.GetString("Physically Effective Neutral Detergent Fiber"),
                                             RM.GetString("Physically Effective Neutral Detergent Fiber as Percent of NDF"), RM.GetString("Physically Effective Neutral Detergent Fiber as Percent of NDF"),
                                             RM.GetString("%NDF"), RM.GetString("%NDF"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        ' Amino acids as percent of crude protein use short PropertyNames such as "Met". Their
        ' LongName duplicates the MP entries, for example "Methionine" appears twice, so LongName
        ' does not identify a single entry; the "CP" or "MP" suffix on the header does.
        FPANutrientsList.Add(New FPANutrient(Dsp, "Met", RM.GetString("MET CP"), RM.GetString("Methionine"),
                                             RM.GetString("Methionine as Percent of Crude Protein"), RM.GetString("Methionine as Percent of Crude Protein"),
                                             RM.GetString("%CP"), RM.GetString("%CP"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Lys", RM.GetString("LYS CP"), RM.GetString("Lysine"),
                                             RM.GetString("Lysine as Percent of Crude Protein"), RM.GetString("Lysine as Percent of Crude Protein"),
                                             RM.GetString("%CP"), RM.GetString("%CP"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Arg", RM.GetString("ARG CP"), RM.GetString("Arginine"),
                                             RM.GetString("Arginine as Percent of Crude Protein"), RM.GetString("Arginine as Percent of Crude Protein"),
                                             RM.GetString("%CP"), RM.GetString("%CP"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Thr", RM.GetString("THR CP"), RM.GetString("Threonine"),
                                             RM.GetString("Threonine as Percent of Crude Protein"), RM.GetString("Threonine as Percent of Crude Protein"),
                                             RM.GetString("%CP"), RM.GetString("%CP"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Leu", RM.GetString("LEU CP"), RM.GetString("Leucine"),
                                             RM.GetString("Leucine as Percent of Crude Protein"), RM.GetString("Leucine as Percent of Crude Protein"),
                                             RM.GetString("%CP"), RM.GetString("%CP"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Ile", RM.GetString("ILE CP"), RM.GetString("Isoleucine"),
                                             RM.GetString("Isoleucine as Percent of Crude Protein"), RM.GetString("Isoleucine as Percent of Crude Protein"),
                                             RM.GetString("%CP"), RM.GetString("%CP"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Val", RM.GetString("VAL CP"), RM.GetString("Valine"),
                                             RM.GetString("Valine as Percent of Crude Protein"), RM.GetString("Valine as Percent of Crude Protein"),
                                             RM.GetString("%CP"), RM.GetString("%CP"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "His", RM.GetString("HIS CP"), RM.GetString("Histidine"),
                                             RM.GetString("Histidine as Percent of Crude Protein"), RM.GetString("Histidine as Percent of Crude Protein"),
                                             RM.GetString("%CP"), RM.GetString("%CP"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Phe", RM.GetString("PHE CP"), RM.GetString("Phenylalinine"),
                                             RM.GetString("Phenylalinine as Percent of Crude Protein"), RM.GetString("Phenylalinine as Percent of Crude Protein"),
                                             RM.GetString("%CP"), RM.GetString("%CP"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Trp", RM.GetString("TRP CP"), RM.GetString("Tryptophan"),
                                             RM.GetString("Tryptophan as Percent of Crude Protein"), RM.GetString("Tryptophan as Percent of Crude Protein"),
                                             RM.GetString("%CP"), RM.GetString("%CP"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        ' Fat is per dry matter, while the fatty-acid entries that follow are per total fatty
        ' acids. Both are "clsFeed" entries.
        FPANutrientsList.Add(New FPANutrient(Dsp, "EE", RM.GetString("EE"), RM.GetString("Fat (Ether Extract)"),
                                             RM.GetString("Fat (Ether Extract) as Percent of Dry Matter"), RM.GetString("Fat (Ether Extract) as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        ' Fatty acids as percent of total fatty acids. Their PropertyNames use underscores where
        ' the headers use colons, for example C16_0 for "C16:0".
        FPANutrientsList.Add(New FPANutrient(Dsp, "C16_0", RM.GetString("C16:0"), RM.GetString("C16:0 Palmitic Acid"),
                                             RM.GetString("C16:0 Palmitic Acid as Percent of Total Fatty Acids"), RM.GetString("C16:0 Palmitic Acid as Percent of Total Fatty Acids"),
                                             RM.GetString("%TFA"), RM.GetString("%TFA"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "C16_1", RM.GetString("C16:1"), RM.GetString("C16:1 Palmitoleic Acid"),
                                             RM.GetString("C16:1 Palmitoleic Acid as Percent of Total Fatty Acids"), RM.GetString("C16:1 Palmitoleic Acid as Percent of Total Fatty Acids"),
                                             RM.GetString("%TFA"), RM.GetString("%TFA"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "C18_0", RM.GetString("C18:0"), RM.GetString("C18:0 Stearic Acid"),
                                             RM.GetString("C18:0 Stearic Acid as Percent of Total Fatty Acids"), RM.GetString("C18:0 Stearic Acid as Percent of Total Fatty Acids"),
                                             RM.GetString("%TFA"), RM.GetString("%TFA"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "C18_1_Trans", RM.GetString("C18:1 Trans"), RM.GetString("C18:1 Trans Vaccenic Acid"),
                                             RM.GetString("C18:1 Trans Vaccenic Acid as Percent of Total Fatty Acids"), RM.GetString("C18:1 Trans Vaccenic Acid as Percent of Total Fatty Acids"),
                                             RM.GetString("%TFA"), RM.GetString("%TFA"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "C18_1_Cis", RM.GetString("C18:1 Cis"), RM.GetString("C18:1 Cis Oleic Acid"),
                                             RM.GetString("C18:1 Cis Oleic Acid as Percent of Total Fatty Acids"), RM.GetString("C18:1 Cis Oleic Acid as Percent of Total Fatty Acids"),
                                             RM.GetString("%TFA"), RM.GetString("%TFA"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "C18_2", RM.GetString("C18:2"), RM.GetString("C18:2 Linoleic Acid"),
                                             RM.GetString("C18:2 Linoleic Acid as Percent of Total Fatty Acids"), RM.GetString("C18:2 Linoleic Acid as Percent of Total Fatty Acids"),
                                             RM.GetString("%TFA"), RM.GetString("%TFA"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "C18_3", RM.GetString("C18:3"), RM.GetString("C18:3 Linolenic Acid"),
                                             RM.GetString("C18:3 Linolenic Acid as Percent of Total Fatty Acids"), RM.GetString("C18:3 Linolenic Acid as Percent of Total Fatty Acids"),
                                             RM.GetString("%TFA"), RM.GetString("%TFA"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "C18_4", RM.GetString("C18:4"), RM.GetString("C18:4 Stearidonic Acid"),
                                             RM.GetString("C18:4 Stearidonic Acid as Percent of Total Fatty Acids"), RM.GetString("C18:4 Stearidonic Acid as Percent of Total Fatty Acids"),
                                             RM.GetString("%TFA"), RM.GetString("%TFA"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        ' Eight mineral entries as percent of dry matter close the catalogue, ending with Cl.
        FPANutrientsList.Add(New FPANutrient(Dsp, "Ca", RM.GetString("Ca"), RM.GetString("Calcium"),
                                             RM.GetString("Calcium as Percent of Dry Matter"), RM.GetString("Calcium as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "P", RM.GetString("P"), RM.GetString("Phosphorus"),
                                             RM.GetString("Phosphorus as Percent of Dry Matter"), RM.GetString("Phosphorus as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Mg", RM.GetString("Mg"), RM.GetString("Magnesium"),
                                             RM.GetString("Magnesium as Percent of Dry Matter"), RM.GetString("Magnesium as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "K", RM.GetString("K"), RM.GetString("Potassium"),
                                             RM.GetString("Potassium as Percent of Dry Matter"), RM.GetString("Potassium as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "S", RM.GetString("S"), RM.GetString("Sulfur"),
                                             RM.GetString("Sulfur as Percent of Dry Matter"), RM.GetString("Sulfur as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Na", RM.GetString("Na"), RM.GetString("Sodium"),
                                             RM.GetString("Sodium as Percent of Dry Matter"), RM.GetString("Sodium as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsFeed", Decimal2Cell))
        Dsp = Dsp + 1
        FPANutrientsList.Add(New FPANutrient(Dsp, "Cl", RM.GetString("Cl"), RM.GetString("Chlorine"),
                                             RM.GetString("Chlorine as Percent of Dry Matter"), RM.GetString("Chlorine as Percent of Dry Matter"),
                                             RM.GetString("%DM"), RM.GetString("%DM"), "clsFeed", Decimal2Cell))
        ' This last increment leaves Dsp at 56 and has no further effect.
        Dsp = Dsp + 1

    End Sub

    ''' <summary>
    ''' Returns catalogue entries in the order of NutPropertyNames, not catalogue order. Each name
    ''' is matched case-insensitively, and names with no match are skipped. For example, {"cp",
    ''' "Starch", "XYZ"} yields the CP entry then the Starch entry. A name listed twice yields the
    ''' same entry twice, because FindIndex takes the first match each time.
    ''' </summary>
    Public Function CreateSelectedFPANutsList(ByVal NutPropertyNames As List(Of String),
                                              Optional ByVal FPANutsList As List(Of FPANutrient) = Nothing) _
        As List(Of FPANutrient)

        Dim Indx As Integer = -1
        Dim WorkingFPANutsList As New List(Of FPANutrient)
        Dim FinalNutsList As New List(Of FPANutrient)
        Dim NPN As String = ""

        ' A Nothing or empty argument both mean "use the shared catalogue", so a caller cannot ask
        ' for a search over an empty list.
        If IsNothing(FPANutsList) OrElse FPANutsList.Count <= 0 Then
            WorkingFPANutsList = FPANutrientsList
        Else
            WorkingFPANutsList = FPANutsList
        End If

        ' When the catalogue is still empty, for example before SetupFPANutrientsList has run,
        ' every name misses, so this returns the empty list at once.
        If IsNothing(WorkingFPANutsList) OrElse WorkingFPANutsList.Count <= 0 Then
            Return FinalNutsList
        End If

        For Each NPN In NutPropertyNames

            ' UCase on both sides makes "CP", "cp" and "Cp" match the same entry.
            Indx = WorkingFPANutsList.FindIndex(Function(x) UCase(x.PropertyName) = UCase(NPN))
            If Indx >= 0 Then
                FinalNutsList.Add(WorkingFPANutsList(Indx))
            End If

        Next

        Return FinalNutsList

    End Function

    ''' <summary>
    ''' Refills the shared FPANutPropertyNamesList with every PropertyName of the given list, or of
    ''' the catalogue when the argument is Nothing or empty. No source filter is applied.
    ''' </summary>
    Public Sub SetupFPANutPropertyNamesList(Optional ByVal FPANutsList As List(Of FPANutrient) = Nothing)

        Dim FPANut As FPANutrient
        Dim FinalNutsList As New List(Of FPANutrient)

        If IsNothing(FPANutsList) Then
            FinalNutsList = FPANutrientsList
        ElseIf FPANutsList.Count <= 0 Then
            FinalNutsList = FPANutrientsList
        Else
            FinalNutsList = FPANutsList
        End If

        ' Reached only when FPANutrientsList itself is Nothing. In that case the shared names list
        ' is left as it was instead of being cleared.
        If IsNothing(FinalNutsList) Then Exit Sub

        ' Cleared and refilled so the shared list object keeps its identity for other holders.
        FPANutPropertyNamesList.Clear()
        For Each FPANut In FinalNutsList
            FPANutPropertyNamesList.Add(FPANut.PropertyName)
        Next

    End Sub

    ''' <summary>
    ''' Builds a new list of PropertyNames, in catalogue order, filtered by Source. With the default
    ''' catalogue, clsCattleOnly gives the 21 "Opt_" names starting with "Opt_ME_Conc", clsFeedOnly
    ''' gives the 34 names starting with "CP", and All gives all 55.
    ''' </summary>
    Public Function CreateFPANutPropertyNamesList(Optional ByVal FPANutsList As List(Of FPANutrient) = Nothing,
                                               Optional ByVal IncludedNutSources As FPANutrientSource = FPANutrientSource.All) _
                    As List(Of String)

        Dim FinalNutPropertyNamesList As New List(Of String)
        Dim FinalNutsList As New List(Of FPANutrient)
        Dim FPANut As FPANutrient

        ' Same fallback as the other builders: Nothing and an empty list both select
        ' FPANutrientsList.
        If IsNothing(FPANutsList) Then
            FinalNutsList = FPANutrientsList
        ElseIf FPANutsList.Count <= 0 Then
            FinalNutsList = FPANutrientsList
        Else
            FinalNutsList = FPANutsList
        End If

        ' An empty or missing catalogue produces an empty list instead of an error.
        If Not IsNothing(FinalNutsList) AndAlso FinalNutsList.Count > 0 Then

            For Each FPANut In FinalNutsList
                ' The filter is tested for each entry. The Source comparison is exact text, so an
                ' entry with any other Source value is excluded by both single-source filters.
                Select Case IncludedNutSources
                    Case FPANutrientSource.All
                        FinalNutPropertyNamesList.Add(FPANut.PropertyName)
                    Case FPANutrientSource.clsFeedOnly
                        If FPANut.Source = "clsFeed" Then
                            FinalNutPropertyNamesList.Add(FPANut.PropertyName)
                        End If
                    Case FPANutrientSource.clsCattleOnly
                        If FPANut.Source = "clsCattle" Then
                            FinalNutPropertyNamesList.Add(FPANut.PropertyName)
                        End If
                    ' Enum values outside the three defined ones behave like All.
                    Case Else
                        FinalNutPropertyNamesList.Add(FPANut.PropertyName)
                End Select
            Next
        End If

        Return FinalNutPropertyNamesList

    End Function
    ''' <summary>
    ''' Refills the shared FPANutColHdrNamesList with every ColHeaderName, in the same order
    ''' SetupFPANutPropertyNamesList uses. Running both over the same list keeps the two shared
    ''' lists aligned by index.
    ''' </summary>
    Public Sub SetupFPANutColHdrNamesList(Optional ByVal FPANutsList As List(Of FPANutrient) = Nothing)

        Dim FPANut As FPANutrient
        Dim FinalNutsList As New List(Of FPANutrient)

        If IsNothing(FPANutsList) Then
            FinalNutsList = FPANutrientsList
        ElseIf FPANutsList.Count <= 0 Then
            FinalNutsList = FPANutrientsList
        Else
            FinalNutsList = FPANutsList
        End If

        ' Reached only when FPANutrientsList is Nothing, which leaves the shared header list
        ' untouched.
        If IsNothing(FinalNutsList) Then Exit Sub

        ' Cleared in place so the shared list object is reused.
        FPANutColHdrNamesList.Clear()
        For Each FPANut In FinalNutsList
            FPANutColHdrNamesList.Add(FPANut.ColHeaderName)
        Next

    End Sub

    ''' <summary>
    ''' Same as CreateFPANutPropertyNamesList but returns ColHeaderName texts. Calling both with the
    ''' same list and filter gives two lists aligned by index, for example "CP" with "CP" and "NDF"
    ''' with "aNDFom".
    ''' </summary>
    Public Function CreateFPANutColHdrNamesList(Optional ByVal FPANutsList As List(Of FPANutrient) = Nothing,
                                               Optional ByVal IncludedNutSources As FPANutrientSource = FPANutrientSource.All) _
                    As List(Of String)

        Dim FinalNutColHdrNamesList As New List(Of String)
        Dim FinalNutsList As New List(Of FPANutrient)
        Dim FPANut As FPANutrient

        If IsNothing(FPANutsList) Then
            FinalNutsList = FPANutrientsList
        ElseIf FPANutsList.Count <= 0 Then
            FinalNutsList = FPANutrientsList
        Else
            FinalNutsList = FPANutsList
        End If

        If Not IsNothing(FinalNutsList) AndAlso FinalNutsList.Count > 0 Then

            For Each FPANut In FinalNutsList
                ' Filtering happens per entry exactly as in the property-name builder, so both
                ' results keep the same length and order.
                Select Case IncludedNutSources
                    Case FPANutrientSource.All
                        FinalNutColHdrNamesList.Add(FPANut.ColHeaderName)
                    Case FPANutrientSource.clsFeedOnly
                        If FPANut.Source = "clsFeed" Then
                            FinalNutColHdrNamesList.Add(FPANut.ColHeaderName)
                        End If
                    Case FPANutrientSource.clsCattleOnly
                        If FPANut.Source = "clsCattle" Then
                            FinalNutColHdrNamesList.Add(FPANut.ColHeaderName)
                        End If
                    ' Undefined enum values keep every header, matching the All case.
                    Case Else
                        FinalNutColHdrNamesList.Add(FPANut.ColHeaderName)
                End Select
            Next
        End If

        Return FinalNutColHdrNamesList

    End Function

    ''' <summary>
    ''' Keeps the order of the input and drops every element that is not a clsFeed. An empty result
    ''' comes back, not Nothing, when the input is Nothing, empty, or holds no clsFeed.
    ''' </summary>
    Public Function GetFeedsFromExpandedFeeds(ByVal Feeds_Expanded_Feeds As ArrayList) As List(Of clsFeed)

        Dim Result As New List(Of clsFeed)
        Dim FD As clsFeed
        Dim Indx As Integer = 0

        'OVERVIEW:  This function can be used to retrieve a compact list of the Feeds being used
        'in Feed Check.  This compact Feeds list can be displayed or stored.  It can later be
        'used to regenerate the full list of Feeds being used in Feed Check.

        'First, verify that there are Feeds present in the expanded list (FDsExp).
        If IsNothing(Feeds_Expanded_Feeds) Then Return Result
        ' A list with no items returns an empty result rather than Nothing, so callers can always
        ' read Count.
        If Feeds_Expanded_Feeds.Count <= 0 Then Return Result

        'Second, loop through the expanded Feeds list and import only those items that are
        ' clsFeed objects (i.e., ignore the strings that may have been added to the expanded Feeds list).
        For Indx = 0 To (Feeds_Expanded_Feeds.Count - 1)
            ' The TypeOf test guarantees the conversion on the next line succeeds. Elements of any
            ' other type are skipped silently.
            If TypeOf Feeds_Expanded_Feeds(Indx) Is clsFeed Then
                FD = Feeds_Expanded_Feeds(Indx)
                Result.Add(FD)
            End If
        Next

        'Lastly, return the resultant compact Feeds list.
        Return Result

    End Function

    ''' <summary>
    ''' Builds one clsFPAFeed per feed. Feeds default to every feed from
    ''' FarmDB_Get_Feeds_By_FeedType("ALL"), and nutrient names default to the 34 "clsFeed" names.
    ''' Supplied NutrientValues are paired by position: inner list i goes with feed i, so there must
    ''' be at least as many inner lists as feeds. Without values, each clsFPAFeed receives Nothing
    ''' and fills its values itself.
    ''' </summary>
    Public Function CreateFPAFeedsFromclsFeeds(Optional ByVal Fds As List(Of clsFeed) = Nothing,
                                               Optional ByVal NutrientPropertyNames As List(Of String) = Nothing,
                                               Optional ByVal NutrientValues As List(Of List(Of Single)) = Nothing,
                                               Optional ByVal CullEmptyNutrients As Boolean = CullEmptyNutrientsDefault) _
                                    As List(Of clsFPAFeed)

        Dim WorkingNutNames As New List(Of String)
        Dim WorkingNutVals As New List(Of List(Of Single))
        Dim WorkingNutValsProvided As Boolean = False
        Dim FinalFPAFeeds As New List(Of clsFPAFeed)
        Dim TempFds As New List(Of clsFeed)

        ' Fills the catalogue on first use so the default name list below is not empty.
        If IsNothing(FPANutrientsList) OrElse FPANutrientsList.Count <= 0 Then SetupFPANutrientsList()

        If Not IsNothing(Fds) AndAlso Fds.Count > 0 Then
            ' The copy means later list edits here never change the caller's Fds list. The feed
            ' objects themselves are shared.
            TempFds = New List(Of clsFeed)(Fds) 'Just in case
        Else
            ' With no feeds supplied, the ArrayList from the database is reduced to its clsFeed
            ' items, dropping any other elements.
            TempFds = GetFeedsFromExpandedFeeds(FarmDB_Get_Feeds_By_FeedType("ALL"))
        End If

        If Not IsNothing(NutrientPropertyNames) AndAlso NutrientPropertyNames.Count > 0 Then
            ' Copied so that culling, which edits the names list by reference, does not shrink the
            ' caller's NutrientPropertyNames.
            WorkingNutNames = New List(Of String)(NutrientPropertyNames) 'Just in case
        Else
            ' The default keeps only "clsFeed" entries, because this path has no cattle group to
            ' supply the "clsCattle" values.
            WorkingNutNames = CreateFPANutPropertyNamesList(FPANutrientsList, FPANutrientSource.clsFeedOnly)
        End If

        If Not IsNothing(NutrientValues) AndAlso NutrientValues.Count > 0 Then
            ' Only the outer list is copied; each inner list is still the caller's object. The
            ' flag records whether the values can be indexed in the loop below.
            WorkingNutVals = New List(Of List(Of Single))(NutrientValues) 'Just in case
            WorkingNutValsProvided = True
        Else
            WorkingNutVals = Nothing
            WorkingNutValsProvided = False
        End If

        'Create one full list of FPAFeeds and nutrient values.
        FinalFPAFeeds = New List(Of clsFPAFeed)
        Dim FPAFd As clsFPAFeed
        ' With no feeds, the loop does not run and the Count check below skips culling, so an
        ' empty list is returned.
        For Indx As Integer = 0 To (TempFds.Count - 1)
            If WorkingNutValsProvided Then
                ' WorkingNutVals(Indx) is read for feed Indx. Fewer inner lists than feeds raises
                ' an index error here.
                FPAFd = New clsFPAFeed(TempFds(Indx), WorkingNutNames, WorkingNutVals(Indx))
            Else
                FPAFd = New clsFPAFeed(TempFds(Indx), WorkingNutNames, Nothing)
            End If
            FinalFPAFeeds.Add(FPAFd)
        Next

        'Cull empty nutrients from the list of FPAFeeds, the list of nutrient names, and the list os
        'nutrient values.
        If CullEmptyNutrients AndAlso FinalFPAFeeds.Count > 0 Then
            ' Removes all-zero nutrients from every feed and from WorkingNutNames in place. The
            ' following two lines rebuild the working lists from the culled feeds so they match.
            CullEmptyNutrientsFromFPAFeeds(FinalFPAFeeds, WorkingNutNames, WorkingNutVals)
            WorkingNutNames = New List(Of String)(FinalFPAFeeds(0).NutNames)
            WorkingNutVals = CreateNutValsListFromFPAFeeds(FinalFPAFeeds)
        End If

        Return FinalFPAFeeds

    End Function

    ''' <summary>
    ''' Unlike the feed-only path, a missing cattle group or feed list stops with a message box and
    ''' an empty result, with no database fallback. The feeds are first placed into a copy of the
    ''' group's ration by CreateFPACattleObj. Each feed then becomes a clsFPAFeed built from the
    ''' evaluated group, using all 55 catalogue names by default.
    ''' </summary>
    Public Function CreateFPAFeedsFromclsCattle(ByVal Cattle As clsCattle,
                                                Optional ByVal Fds As List(Of clsFeed) = Nothing,
                                                Optional ByVal NutrientPropertyNames As List(Of String) = Nothing,
                                                Optional ByVal CullEmptyNutrients As Boolean = CullEmptyNutrientsDefault,
                                                Optional ByVal DMAmtToAdd As Single = DMAmtToAddDefault) _
                                       As List(Of clsFPAFeed)

        Dim WorkingNutNames As New List(Of String)
        Dim WorkingNutVals As New List(Of List(Of Single))
        Dim FinalFPAFeeds As New List(Of clsFPAFeed)
        Dim TempFds As New List(Of clsFeed)
        Dim UseC As clsCattle
        Dim DatumC As clsCattle
        Dim FPAFd As clsFPAFeed
        Dim MsgString As String = ""
        Dim TitleString As String = ""

        ' The catalogue must be filled before the default names are built below.
        If IsNothing(FPANutrientsList) OrElse FPANutrientsList.Count <= 0 Then SetupFPANutrientsList()

        If Not IsNothing(Cattle) Then
            ' UseC and DatumC are built through the clsCattle constructor from the caller's group,
            ' so the ration edits made later go to UseC and not to the object passed in. DatumC is
            ' replaced after CreateFPACattleObj runs.
            UseC = New clsCattle(Cattle, "N/A", False)
            DatumC = New clsCattle(Cattle, "N/A", False)
        Else
            MsgString = RM.GetString("No Cattle group was provided to analyze.") & vbCrLf & vbCrLf &
                        RM.GetString("Please try again.")
            TitleString = RM.GetString("Cannot Create Feed Pricing Analysis Feeds")
            MsgBox(MsgString, MsgBoxStyle.OkOnly, TitleString)
            Return FinalFPAFeeds
        End If

        ' Only a non-empty feed list is accepted. An empty list ends the call here with a message.
        If Not IsNothing(Fds) AndAlso Fds.Count > 0 Then
            TempFds = New List(Of clsFeed)(Fds) 'Just in case
        Else
            MsgString = RM.GetString("No list of Feeds was provided to analyze.") & vbCrLf & vbCrLf &
                        RM.GetString("Please try again.")
            TitleString = RM.GetString("Cannot Create Feed Pricing Analysis Feeds")
            MsgBox(MsgString, MsgBoxStyle.OkOnly, TitleString)
            Return FinalFPAFeeds
        End If

        If Not IsNothing(NutrientPropertyNames) AndAlso NutrientPropertyNames.Count > 0 Then
            WorkingNutNames = New List(Of String)(NutrientPropertyNames) 'Just in case
        Else
            ' The default includes "clsCattle" entries as well, since every clsFPAFeed in this
            ' path receives the evaluated group.
            WorkingNutNames = CreateFPANutPropertyNamesList(FPANutrientsList, FPANutrientSource.All)
        End If

        ' Adds each feed to UseC's ration and evaluates the group. The returned object is then
        ' used as the reference group for every feed below.
        DatumC = CreateFPACattleObj(UseC, TempFds, DMAmtToAdd)

        If Not IsNothing(TempFds) AndAlso TempFds.Count > 0 Then
            For Each FD As clsFeed In TempFds
                ' Each feed gets the same names list, the same evaluated group and the same
                ' dry-matter amount. A Nothing result is skipped rather than added.
                FPAFd = New clsFPAFeed(FD, WorkingNutNames, DatumC, DMAmtToAdd)
                If Not IsNothing(FPAFd) Then FinalFPAFeeds.Add(FPAFd)
            Next
        Else
            MsgString = RM.GetString("No list of Feeds was provided to analyze.") & vbCrLf & vbCrLf &
                        RM.GetString("Please try again.")
            TitleString = RM.GetString("Cannot Create Feed Pricing Analysis Feeds")
            MsgBox(MsgString, MsgBoxStyle.OkOnly, TitleString)
        End If

        'Cull empty nutrients from the list of FPAFeeds, the list of nutrient names, and the list os
        'nutrient values.
        If CullEmptyNutrients Then
            ' The nutrient-values list passed here is still the empty list it was declared as.
            ' Unlike the feed-only path, this call is not guarded by a feed count, because the
            ' routine checks the count itself.
            CullEmptyNutrientsFromFPAFeeds(FinalFPAFeeds, WorkingNutNames, WorkingNutVals)
        End If

        Return FinalFPAFeeds

    End Function

    ''' <summary>
    ''' Removes every nutrient whose value is exactly zero in all feeds, keeping the names list and
    ''' each feed's NutNames, NutValues and Nutrients in step. For example, with names {CP, Sugar,
    ''' Ca}, feed A values {12, 0, 0.5} and feed B values {10, 0, 0.4}, only Sugar is all zero, so
    ''' every list ends as {CP, Ca}. The routine relies on NutrientPropertyNames having the same
    ''' length and order as each feed's NutNames.
    ''' </summary>
    Public Sub CullEmptyNutrientsFromFPAFeeds(ByRef FPAFds As List(Of clsFPAFeed),
                                              ByRef NutrientPropertyNames As List(Of String),
                                              Optional ByRef NutrientValues As List(Of List(Of Single)) = Nothing)

        Dim WorkingNutNames As New List(Of String)
        Dim Indx As Integer = 0
        ' The initial size is replaced by the ReDim below once the real nutrient count is known.
        Dim NutHasValues(1) As Boolean
        Dim TotalNutHadValues As Boolean = False
        Dim FPAFd As clsFPAFeed

        ' Nothing or empty feeds or names leave every list unchanged.
        If Not IsNothing(FPAFds) AndAlso FPAFds.Count > 0 AndAlso Not IsNothing(NutrientPropertyNames) AndAlso NutrientPropertyNames.Count > 0 Then
            ' The flag array is sized from NutrientPropertyNames, but the loop below walks the
            ' first feed's NutNames. The two must have the same count for the indexes to line up.
            ReDim NutHasValues(NutrientPropertyNames.Count - 1)
            'First, copy the list of nutrient names held by the first FPAFeed.
            WorkingNutNames = New List(Of String)(FPAFds(0).NutNames)
            'Second, loop through the list of nutrient property names and remove any entries
            ' in the three lists being maintained if they are "empty."
            'First step is to identify the "empty" nutrients.
            For Indx = 0 To (WorkingNutNames.Count - 1)
                ' Each nutrient starts as empty. The scan stops at the first feed holding a
                ' non-zero value, so one non-zero feed keeps the nutrient. Negative values count
                ' as non-zero.
                NutHasValues(Indx) = False
                For Each FPAFd In FPAFds
                    If FPAFd.NutValues(Indx) <> 0 Then
                        NutHasValues(Indx) = True
                        ' Skips the remaining feeds for this nutrient and moves to the next index
                        ' via the label placed just before Next.
                        GoTo FoundValueCheckNextNutrient
                    Else
                        ' This flag is set as soon as any zero value is seen. If no feed holds a
                        ' zero anywhere, no nutrient can be empty and the removal pass is skipped.
                        TotalNutHadValues = True
                    End If
                Next
FoundValueCheckNextNutrient:
            Next
            If TotalNutHadValues Then
                Dim WorkingIndx As Integer = 0
                'Remove any nutrient names that were found to not have any values.
                For Indx = 0 To (NutHasValues.Count - 1)
                    If Not NutHasValues(Indx) Then
                        ' WorkingNutNames is a snapshot taken before any removal. It keeps the
                        ' original index-to-name mapping while the feeds' own NutNames lists
                        ' shrink.
                        WorkingIndx = FPAFds(0).NutNames.FindIndex(Function(x) x = WorkingNutNames(Indx))
                        ' The position found in the first feed is used for the names list and for
                        ' every feed. This depends on all of them holding the names in the same
                        ' order.
                        If WorkingIndx >= 0 AndAlso WorkingIndx < FPAFds(0).NutNames.Count Then
                            'First remove the nutrient name from the list of nutrient property names provided.
                            NutrientPropertyNames.RemoveAt(WorkingIndx)
                            'Second remove the nutrient name and value from each of the FPAFeeds.
                            For Each FPAFd In FPAFds
                                FPAFd.NutNames.RemoveAt(WorkingIndx)
                                FPAFd.NutValues.RemoveAt(WorkingIndx)
                                ' Nutrients is keyed by name here, so it is removed by name rather
                                ' than by position.
                                FPAFd.Nutrients.Remove(WorkingNutNames(Indx))
                            Next
                        End If
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Takes the names from the first feed only, on the basis that every feed carries the same
    ''' names in the same order. Nothing or an empty list gives an empty list.
    ''' </summary>
    Public Function CreateNutPropNamesListFromFPAFeeds(ByVal FPAFds As List(Of clsFPAFeed)) As List(Of String)

        Dim FinalNutPropNamesList As List(Of String)

        Dim WorkingNutNames As New List(Of String)

        If IsNothing(FPAFds) OrElse FPAFds.Count <= 0 Then
            FinalNutPropNamesList = WorkingNutNames
        Else
            FinalNutPropNamesList = FPAFds(0).NutNames
        End If

        Return FinalNutPropNamesList

    End Function

    ''' <summary>
    ''' Returns one inner list per feed, in feed order, each being that feed's NutValues, so outer
    ''' index i matches feed i and inner index j matches name j. An empty result comes back when
    ''' there are no feeds or the first feed has no names.
    ''' </summary>
    Public Function CreateNutValsListFromFPAFeeds(ByVal FPAFds As List(Of clsFPAFeed)) As List(Of List(Of Single))

        Dim FinalNutValsList As List(Of List(Of Single))
        Dim WorkingNutNames As New List(Of String)
        Dim WorkingNutVals As New List(Of List(Of Single))

        If IsNothing(FPAFds) OrElse FPAFds.Count <= 0 Then
            FinalNutValsList = WorkingNutVals
        ElseIf IsNothing(FPAFds(0).NutNames) OrElse FPAFds(0).NutNames.Count <= 0 Then
            FinalNutValsList = WorkingNutVals
        Else
            For Each FPAFd As clsFPAFeed In FPAFds
                WorkingNutVals.Add(FPAFd.NutValues)
            Next
            FinalNutValsList = WorkingNutVals
        End If

        Return FinalNutValsList

    End Function

    ''' <summary>
    ''' Makes sure every feed in the list is in the group's ration with some dry matter, then
    ''' evaluates the group once. A Nothing group gives Nothing. An empty feed list, even after the
    ''' database fallback, returns the group unchanged and unevaluated. For example, with DMAmtToAdd
    ''' 0.01 and a ration holding corn at 5 and hay at 0, the feeds {corn, hay, soy} leave corn at
    ''' 5, set hay to 0.01 and add soy at 0.01.
    ''' </summary>
    Public Function CreateFPACattleObj(ByVal WorkingC As clsCattle,
                                       Optional ByVal Fds As List(Of clsFeed) = Nothing,
                                       Optional ByVal DMAmtToAdd As Single = DMAmtToAddDefault) _
                                   As clsCattle

        Dim TempFds As New List(Of clsFeed)
        Dim TempFeedID As String = ""
        Dim UseC As clsCattle

        If IsNothing(WorkingC) Then Return Nothing

        If Not IsNothing(Fds) AndAlso Fds.Count > 0 Then
            TempFds = New List(Of clsFeed)(Fds) 'Just in case
        Else
            ' With no feeds supplied, every clsFeed from the database is placed in the ration.
            TempFds = GetFeedsFromExpandedFeeds(FarmDB_Get_Feeds_By_FeedType("ALL"))
        End If

        If IsNothing(TempFds) OrElse TempFds.Count <= 0 Then
            Return WorkingC
        Else

            ' All edits and the evaluation go through UseC, which is assigned WorkingC. WorkingC
            ' is what is returned.
            UseC = WorkingC

            For Each FD As clsFeed In TempFds
                TempFeedID = FD.ID
                'If the WorkingC does not contain the FD, add the FD to the WorkingC's ration.
                If Not UseC.Ration.ContainsFeedID(TempFeedID) Then
                    ' A missing feed is added at DMAmtToAdd, so it has a non-zero amount in the
                    ' evaluated ration.
                    UseC.Add_Ration_Feed(FD, DMAmtToAdd, False, True, True)
                Else 'If the FD exists in the WorkingC's ration without any DM fed, set its DM amount to DMAmtToAdd.
                    ' An existing feed is changed only when it is fed zero or less. Feeds with a
                    ' positive amount keep the amount the user gave them.
                    If UseC.Ration.SingletonDMFed(TempFeedID) <= 0 Then
                        UseC.Edit_Ration_Feed_DM_Amount(TempFeedID, 0, DMAmtToAdd, "", False, True)
                    End If
                End If
            Next

            UseC.Evaluate_Growth = True
            ' Evaluate is called once, after all ration edits, so the single evaluation reflects
            ' every added or raised feed.
            UseC.Evaluate()

            Return WorkingC

        End If

    End Function

    ''' <summary>
    ''' Keeps the names whose catalogue entry has exactly the given Source, preserving input order.
    ''' Matching is case-sensitive, unlike CreateSelectedFPANutsList, and names missing from the
    ''' catalogue are dropped. For example, {"CP", "Opt_ME_Conc", "Foo"} with "clsFeed" gives
    ''' {"CP"}.
    ''' </summary>
    Public Function FilterNutrientNamesBySource(ByVal NutPropertyNames As List(Of String),
                                                ByVal DesiredNutSource As String,
                                                ByVal MasterFPANutrientsList As List(Of FPANutrient)) _
                                            As List(Of String)

        Dim FilteredNutNames As New List(Of String)
        Dim WorkingFPANList As New List(Of FPANutrient)
        Dim Indx As Integer = -1

        If IsNothing(NutPropertyNames) OrElse NutPropertyNames.Count <= 0 Then
            ' A Nothing or empty input comes back as the same object, not a new list.
            Return NutPropertyNames
        End If
        ' An empty source means no filtering, and the input list itself is returned. Under Visual
        ' Basic string comparison, a Nothing source also equals "" and takes this path.
        If DesiredNutSource = "" Then
            Return NutPropertyNames
        End If

        If IsNothing(MasterFPANutrientsList) OrElse MasterFPANutrientsList.Count <= 0 Then
            ' With no list supplied, the shared catalogue is searched. If that catalogue is empty,
            ' every name misses and the result is empty.
            WorkingFPANList = FPANutrientsList
        Else
            WorkingFPANList = MasterFPANutrientsList
        End If

        For Each Nut As String In NutPropertyNames
            ' FindIndex returns the first entry with this PropertyName, so only that entry's
            ' Source decides.
            Indx = WorkingFPANList.FindIndex(Function(x) x.PropertyName = Nut)
            If Indx >= 0 Then
                If WorkingFPANList(Indx).Source = DesiredNutSource Then
                    FilteredNutNames.Add(Nut)
                End If
            End If
        Next

        Return FilteredNutNames

    End Function

    ''' <summary>
    ''' Splits text of the form "location.cattle" at the periods. The first piece becomes the
    ''' location and the second the cattle name; any further pieces are ignored. For example,
    ''' "Farm.Pen1" gives "Farm" and "Pen1", "Farm.Pen.1" gives "Farm" and "Pen", and "Farm" gives
    ''' "Farm" and "". Text that is Nothing or shorter than 3 characters clears both outputs.
    ''' </summary>
    Public Sub SplitLocationAndCattleNames(ByVal LocationAndCattleName As String,
                                           ByRef LocationName As String,
                                           ByRef CattleName As String)

        ' Three characters is the shortest text that can hold a name on each side of a period,
        ' such as "a.b".
        If Not IsNothing(LocationAndCattleName) AndAlso LocationAndCattleName.Length >= 3 Then
            Dim TempStrs() As String = LocationAndCattleName.Split("."c)
            LocationName = TempStrs(0)
            ' Text without a period yields a single piece, so the cattle name is set to "" rather
            ' than read past the array.
            CattleName = If(TempStrs.Length > 1, TempStrs(1), "")
        Else
            LocationName = ""
            CattleName = ""
        End If

    End Sub

    ''' <summary>
    ''' Returns a numeric format string whose count of zeros after the point equals the matched
    ''' entry's DecimalPlaces. For example, an entry whose cell type has 3 decimal places gives
    ''' "0.000". Every failure path returns "0.00": an empty name, an empty catalogue, a name that
    ''' is not found, the LongName lookup type, a bad cell type, or more than 6 decimal places.
    ''' </summary>
    Public Function GetFPANutrientFormatStr(ByVal DesiredNutName As String,
                                            ByVal NutNameType As FPANutrientNameType,
                                            ByVal MasterFPANutrientsList As List(Of FPANutrient)) _
                                       As String

        Dim Default0Str As String = "0.00"
        Dim WorkingCT As New NumberCellType
        Dim NoDeci As Integer = 2
        Dim WorkingFPANList As New List(Of FPANutrient)
        Dim Indx As Integer = -1

        If IsNothing(DesiredNutName) OrElse DesiredNutName = "" Then
            Return Default0Str
        End If

        ' With no list supplied, the shared catalogue is searched. The check below then covers the
        ' case where that catalogue is empty too.
        If IsNothing(MasterFPANutrientsList) OrElse MasterFPANutrientsList.Count <= 0 Then
            WorkingFPANList = FPANutrientsList
        Else
            WorkingFPANList = MasterFPANutrientsList
        End If

        If IsNothing(WorkingFPANList) OrElse WorkingFPANList.Count <= 0 Then
            Return Default0Str
        End If

        ' Only header and property lookups are handled. FPANutrientNameType.LongName matches no
        ' case, so Indx stays -1.
        Select Case NutNameType
            Case FPANutrientNameType.ColHeaderName
                Indx = WorkingFPANList.FindIndex(Function(x) x.ColHeaderName = DesiredNutName)
            Case FPANutrientNameType.PropertyName
                Indx = WorkingFPANList.FindIndex(Function(x) x.PropertyName = DesiredNutName)
        End Select

        If Indx >= 0 Then
            ' A CellType that is Nothing, or that is not a NumberCellType, raises an error while
            ' reading DecimalPlaces. The Catch turns that into the default format.
            Try
                NoDeci = CType(WorkingFPANList(Indx).CellType, NumberCellType).DecimalPlaces
            Catch ex As Exception
                Return Default0Str
            End Try

            ' Decimal places from 0 to 6 are mapped explicitly. Negative counts or counts above 6
            ' fall to Case Else and get "0.00".
            Select Case NoDeci
                Case 0
                    Return "0"
                Case 1
                    Return "0.0"
                Case 2
                    Return "0.00"
                Case 3
                    Return "0.000"
                Case 4
                    Return "0.0000"
                Case 5
                    Return "0.00000"
                Case 6
                    Return "0.000000"
                Case Else
                    Return Default0Str
            End Select
        End If

        Return Default0Str

    End Function

End Module
