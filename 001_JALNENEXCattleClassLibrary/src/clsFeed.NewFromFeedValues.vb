' Builds a feed object from a single Hashtable of column values keyed by name, copying each entry
' into its matching private field in one pass. Identity, text, flag and date entries are converted
' directly with CStr, CBool, CDate, CSng or CInt. Text entries that may hold DBNull are tested
' first and replaced by an empty string or a marker. Most numeric entries (prices, limits,
' nutrients, rates, additives) instead go through GetFeedVal, which receives the table, the column
' key and that field's current value, and the result is assigned back to the same field. Two
' fields are set to fixed values instead of being read, and two Boolean fields are read through an
' integer and compared with zero.
Partial Public Class clsFeed

    'Feed Initialization
    Public Sub New(ByVal FdVals As Hashtable)
        ' The table must not be Nothing, or this first Item access throws NullReferenceException.
        ' Name, Source, SourceID and Mill_ID have no DBNull guard, so CStr throws
        ' InvalidCastException on a null column. A key that is absent from the Hashtable behaves
        ' differently: Item returns Nothing, and CStr(Nothing) yields Nothing, so the field is
        ' left as Nothing instead of an empty string.
        _Name = CStr(FdVals.Item("FeedName"))
        _Source = CStr(FdVals.Item("Source"))
        _SourceID = CStr(FdVals.Item("SourceID"))
        _Mill_ID = CStr(FdVals.Item("Mill_ID"))
        ' IsDBNull is true only for DBNull.Value. A key missing from the table gives Nothing,
        ' which IsDBNull reports as False, so the Else branch runs and the field becomes Nothing
        ' rather than the marker. The same holds for every guarded field below.
        If IsDBNull(FdVals.Item("JALNENEX_Name")) Then
            ' A missing value is marked "NONE" for the two JALNENEX text fields but "" for TAG_ID,
            ' the Alt_IDs and the other guarded text. A test for a missing value must use the
            ' marker that belongs to that field.
            _JALNENEX_Name = "NONE"
        Else
            _JALNENEX_Name = CStr(FdVals.Item("JALNENEX_Name"))
        End If
        If IsDBNull(FdVals.Item("JALNENEX_SourceID")) Then
            _JALNENEX_SourceID = "NONE"
        Else
            _JALNENEX_SourceID = CStr(FdVals.Item("JALNENEX_SourceID"))
        End If
        If IsDBNull(FdVals.Item("JALNENEX_CreateDate")) Then
            ' A null create date becomes the fixed date 1 January 1900, not the Date type's
            ' default value. Code that checks whether a create date is present must compare
            ' against this date.
            _JALNENEX_CreateDate = #1/1/1900#
        Else
            _JALNENEX_CreateDate = CDate(FdVals.Item("JALNENEX_CreateDate"))
        End If

        ' From here on, guarded text falls back to an empty string. For TAG_ID, the Alt_IDs,
        ' Product_Type, Password, EditedBy, FeedDataSource, Notes, Lab and LabSampleID, a stored
        ' empty string and a null column cannot be told apart after loading.
        If IsDBNull(FdVals.Item("TAG_ID")) Then
            _TAG_ID = ""
        Else
            _TAG_ID = CStr(FdVals.Item("TAG_ID"))
        End If

        If IsDBNull(FdVals.Item("Alt_ID_1")) Then
            _Alt_ID_1 = ""
        Else
            _Alt_ID_1 = CStr(FdVals.Item("Alt_ID_1"))
        End If
        If IsDBNull(FdVals.Item("Alt_ID_2")) Then
            _Alt_ID_2 = ""
        Else
            _Alt_ID_2 = CStr(FdVals.Item("Alt_ID_2"))
        End If
        If IsDBNull(FdVals.Item("Alt_ID_3")) Then
            _Alt_ID_3 = ""
        Else
            _Alt_ID_3 = CStr(FdVals.Item("Alt_ID_3"))
        End If
        If IsDBNull(FdVals.Item("Alt_ID_4")) Then
            _Alt_ID_4 = ""
        Else
            _Alt_ID_4 = CStr(FdVals.Item("Alt_ID_4"))
        End If
        If IsDBNull(FdVals.Item("Product_Type")) Then
            _Product_Type = ""
        Else
            _Product_Type = CStr(FdVals.Item("Product_Type"))
        End If

        ' FeedType and CompositeID are read without a guard, like the names at the top, so a
        ' DBNull in either column stops construction with InvalidCastException.
        _FeedType = CStr(FdVals.Item("FeedType"))

        _CompositeID = CStr(FdVals.Item("CompositeID"))
        ' VaryDM, Locked, Unlockable and the three flags further down go through CBool. It accepts
        ' Boolean values and numbers (zero gives False, any other number True), but it throws on
        ' DBNull, so these columns need values.
        _VaryDM = CBool(FdVals.Item("VaryDM"))
        If IsDBNull(FdVals.Item("Password")) Then
            _Password = ""
        Else
            _Password = CStr(FdVals.Item("Password"))
        End If
        _Locked = CBool(FdVals.Item("Locked"))
        _Unlockable = CBool(FdVals.Item("Unlockable"))
        ' LastUpdateDate, Price_LastUpdateDate and LabSubmissionDate are read with CDate and no
        ' guard, unlike JALNENEX_CreateDate. These columns must be non-null.
        _LastUpdateDate = CDate(FdVals.Item("LastUpdateDate"))
        ' The table key is EditedBy while the field is _LastEditedBy. A rename on either side must
        ' keep this pairing.
        If IsDBNull(FdVals.Item("EditedBy")) Then
            _LastEditedBy = ""
        Else
            _LastEditedBy = CStr(FdVals.Item("EditedBy"))   'User/Database who last edited feed
        End If

        ' Every GetFeedVal call passes the table, the key and the field itself. Whatever the field
        ' held before this line is what the helper receives along with the key, and its return
        ' value replaces the field.
        _BasePrice = GetFeedVal(FdVals, "BasePrice", _BasePrice)
        _WorkingPrice = GetFeedVal(FdVals, "WorkingPrice", _WorkingPrice)
        _Price_LastUpdateDate = CDate(FdVals.Item("Price_LastUpdateDate"))

        _Purchased = CBool(FdVals.Item("Purchased"))
        _OnFarm = CBool(FdVals.Item("OnFarm"))
        ' The key AvailableInMill fills _Available. The field name does not match the key, unlike
        ' most entries read through GetFeedVal.
        _Available = CBool(FdVals.Item("AvailableInMill"))
        _Density = GetFeedVal(FdVals, "Density", _Density)
        If IsDBNull(FdVals.Item("FeedDataSource")) Then
            _FeedDataSource = ""
        Else
            _FeedDataSource = CStr(FdVals.Item("FeedDataSource"))    'Documentation of what data sources (databases,fee entries,tables) were used for feed contents
        End If
        ' These four go through plain CSng or CInt rather than GetFeedVal, so a null column
        ' throws. CInt rounds halves to the nearest even number: a stored InventoryDays of 2.5
        ' becomes 2, and 3.5 becomes 4.
        _InventoryAmount = CSng(FdVals.Item("InventoryAmount"))
        _InventoryDays = CInt(FdVals.Item("InventoryDays"))
        _ShrinkPercentage = CSng(FdVals.Item("ShrinkPercentage"))
        _MinPercentageUsed = CSng(FdVals.Item("MinPercentageUsed"))

        If IsDBNull(FdVals.Item("Notes")) Then
            _Notes = ""
        Else
            _Notes = CStr(FdVals.Item("Notes"))
        End If
        ' _per_Topdress and _FeedingSheet_Exclude are never read from FdVals. Every feed built by
        ' this constructor starts with 0 and False in them, whatever the table holds.
        _per_Topdress = 0
        _FeedingSheet_Exclude = False

        If IsDBNull(FdVals.Item("Lab")) Then
            _Lab = ""
        Else
            _Lab = CStr(FdVals.Item("Lab"))
        End If
        If IsDBNull(FdVals.Item("LabSampleID")) Then
            _LabSampleID = ""
        Else
            _LabSampleID = CStr(FdVals.Item("LabSampleID"))
        End If

        ' The key LabSubmissionDate fills _SubmissionDate. This is another place where the field
        ' name and the key differ.
        _SubmissionDate = CDate(FdVals.Item("LabSubmissionDate"))
        ' From here to the end, keys match field names minus the leading underscore, except where
        ' noted. A new column of this kind needs its own line following that pattern.
        _MinCompAmt = GetFeedVal(FdVals, "MinCompAmt", _MinCompAmt)
        _MaxCompAmt = GetFeedVal(FdVals, "MaxCompAmt", _MaxCompAmt)
        _LDC_DefaultAmt = GetFeedVal(FdVals, "LDC_DefaultAmt", _LDC_DefaultAmt)
        _LBC_DefaultAmt = GetFeedVal(FdVals, "LBC_DefaultAmt", _LBC_DefaultAmt)
        _DC_DefaultAmt = GetFeedVal(FdVals, "DC_DefaultAmt", _DC_DefaultAmt)
        _RH_DefaultAmt = GetFeedVal(FdVals, "RH_DefaultAmt", _RH_DefaultAmt)
        _GF_DefaultAmt = GetFeedVal(FdVals, "GF_DefaultAmt", _GF_DefaultAmt)
        _DP_DefaultAmt = GetFeedVal(FdVals, "DP_DefaultAmt", _DP_DefaultAmt)

        ' Each Opt_Min and Opt_Max is read on its own. Nothing here compares the two values of a
        ' pair, so they arrive exactly as stored.
        _LDC_Opt_Min = GetFeedVal(FdVals, "LDC_Opt_Min", _LDC_Opt_Min)
        _LDC_Opt_Max = GetFeedVal(FdVals, "LDC_Opt_Max", _LDC_Opt_Max)
        _LBC_Opt_Min = GetFeedVal(FdVals, "LBC_Opt_Min", _LBC_Opt_Min)
        _LBC_Opt_Max = GetFeedVal(FdVals, "LBC_Opt_Max", _LBC_Opt_Max)
        _DC_Opt_Min = GetFeedVal(FdVals, "DC_Opt_Min", _DC_Opt_Min)
        _DC_Opt_Max = GetFeedVal(FdVals, "DC_Opt_Max", _DC_Opt_Max)
        _RH_Opt_Min = GetFeedVal(FdVals, "RH_Opt_Min", _RH_Opt_Min)
        _RH_Opt_Max = GetFeedVal(FdVals, "RH_Opt_Max", _RH_Opt_Max)
        _GF_Opt_Min = GetFeedVal(FdVals, "GF_Opt_Min", _GF_Opt_Min)
        _GF_Opt_Max = GetFeedVal(FdVals, "GF_Opt_Max", _GF_Opt_Max)
        _DP_Opt_Min = GetFeedVal(FdVals, "DP_Opt_Min", _DP_Opt_Min)
        _DP_Opt_Max = GetFeedVal(FdVals, "DP_Opt_Max", _DP_Opt_Max)

        ' Each assignment in these blocks reads only its own key and writes only its own field.
        ' Lines can therefore be reordered, added or removed without changing any other value.
        _DM = GetFeedVal(FdVals, "DM", _DM)
        _Conc = GetFeedVal(FdVals, "Conc", _Conc)
        _Forage = GetFeedVal(FdVals, "Forage", _Forage)
        _CP = GetFeedVal(FdVals, "CP", _CP)
        _SP = GetFeedVal(FdVals, "SP", _SP)
        _NPN = GetFeedVal(FdVals, "NPN", _NPN)
        _ADIP = GetFeedVal(FdVals, "ADIP", _ADIP)
        _NDIP = GetFeedVal(FdVals, "NDIP", _NDIP)
        _NFC = GetFeedVal(FdVals, "NFC", _NFC)
        _Acetic = GetFeedVal(FdVals, "Acetic", _Acetic)
        _Propionic = GetFeedVal(FdVals, "Propionic", _Propionic)
        _Butyric = GetFeedVal(FdVals, "Butyric", _Butyric)
        _Lactic = GetFeedVal(FdVals, "Lactic", _Lactic)
        _OtherOas = GetFeedVal(FdVals, "OtherOas", _OtherOas)
        _Sugar = GetFeedVal(FdVals, "Sugar", _Sugar)
        _Starch = GetFeedVal(FdVals, "Starch", _Starch)
        _SolFiber = GetFeedVal(FdVals, "SolFiber", _SolFiber)
        _ADF = GetFeedVal(FdVals, "ADF", _ADF)
        _NDF = GetFeedVal(FdVals, "NDF", _NDF)
        _peNDF = GetFeedVal(FdVals, "peNDF", _peNDF)
        _Lignin = GetFeedVal(FdVals, "Lignin", _Lignin)
        _Ash = GetFeedVal(FdVals, "Ash", _Ash)

        _Met = GetFeedVal(FdVals, "Met", _Met)
        _Lys = GetFeedVal(FdVals, "Lys", _Lys)
        _Arg = GetFeedVal(FdVals, "Arg", _Arg)
        _Thr = GetFeedVal(FdVals, "Thr", _Thr)
        _Leu = GetFeedVal(FdVals, "Leu", _Leu)
        _Ile = GetFeedVal(FdVals, "Ile", _Ile)
        _Val = GetFeedVal(FdVals, "Val", _Val)
        _His = GetFeedVal(FdVals, "His", _His)
        _Phe = GetFeedVal(FdVals, "Phe", _Phe)
        _Trp = GetFeedVal(FdVals, "Trp", _Trp)
        _EE = GetFeedVal(FdVals, "EE", _EE)
        _TFA_EE = GetFeedVal(FdVals, "TFA_EE", _TFA_EE)
        _TFA_DM = GetFeedVal(FdVals, "TFA_DM", _TFA_DM)
        _Glycerol = GetFeedVal(FdVals, "Glycerol", _Glycerol)
        _Pigment = GetFeedVal(FdVals, "Pigment", _Pigment)

        ' These values are read separately from the matching _ID entries further down. The
        ' constructor does not tie a value to its ID in any way.
        _C12_0 = GetFeedVal(FdVals, "C12_0", _C12_0)
        _C14_0 = GetFeedVal(FdVals, "C14_0", _C14_0)
        _C16_0 = GetFeedVal(FdVals, "C16_0", _C16_0)
        _C16_1 = GetFeedVal(FdVals, "C16_1", _C16_1)
        _C18_0 = GetFeedVal(FdVals, "C18_0", _C18_0)
        _C18_1_Trans = GetFeedVal(FdVals, "C18_1_Trans", _C18_1_Trans)
        _C18_1_Cis = GetFeedVal(FdVals, "C18_1_Cis", _C18_1_Cis)
        _C18_2 = GetFeedVal(FdVals, "C18_2", _C18_2)
        _C18_3 = GetFeedVal(FdVals, "C18_3", _C18_3)
        _C18_4 = GetFeedVal(FdVals, "C18_4", _C18_4)

        _Ca = GetFeedVal(FdVals, "Ca", _Ca)
        _P = GetFeedVal(FdVals, "P", _P)
        _Mg = GetFeedVal(FdVals, "Mg", _Mg)
        _K = GetFeedVal(FdVals, "K", _K)
        _S = GetFeedVal(FdVals, "S", _S)
        _Na = GetFeedVal(FdVals, "Na", _Na)
        _Cl = GetFeedVal(FdVals, "Cl", _Cl)
        _Fe = GetFeedVal(FdVals, "Fe", _Fe)
        _Zn = GetFeedVal(FdVals, "Zn", _Zn)
        _Cu = GetFeedVal(FdVals, "Cu", _Cu)
        _Mn = GetFeedVal(FdVals, "Mn", _Mn)
        _Se = GetFeedVal(FdVals, "Se", _Se)
        _Co = GetFeedVal(FdVals, "Co", _Co)
        _I = GetFeedVal(FdVals, "I", _I)

        _VitA = GetFeedVal(FdVals, "VitA", _VitA)
        _VitD = GetFeedVal(FdVals, "VitD", _VitD)
        _VitE = GetFeedVal(FdVals, "VitE", _VitE)

        ' The _kd and _ID groups are plain copies through GetFeedVal. This file does no arithmetic
        ' on them.
        _CHO_A1_kd = GetFeedVal(FdVals, "CHO_A1_kd", _CHO_A1_kd)
        _CHO_A2_kd = GetFeedVal(FdVals, "CHO_A2_kd", _CHO_A2_kd)
        _CHO_A3_kd = GetFeedVal(FdVals, "CHO_A3_kd", _CHO_A3_kd)
        _CHO_A4_kd = GetFeedVal(FdVals, "CHO_A4_kd", _CHO_A4_kd)
        _CHO_B1_kd = GetFeedVal(FdVals, "CHO_B1_kd", _CHO_B1_kd)
        _CHO_B2_kd = GetFeedVal(FdVals, "CHO_B2_kd", _CHO_B2_kd)
        _CHO_B3_kd = GetFeedVal(FdVals, "CHO_B3_kd", _CHO_B3_kd)
        _CHO_C_kd = GetFeedVal(FdVals, "CHO_C_kd", _CHO_C_kd)
        _Prot_A_kd = GetFeedVal(FdVals, "Prot_A_kd", _Prot_A_kd)
        _Prot_B1_kd = GetFeedVal(FdVals, "Prot_B1_kd", _Prot_B1_kd)
        _Prot_B2_kd = GetFeedVal(FdVals, "Prot_B2_kd", _Prot_B2_kd)
        _Prot_B3_kd = GetFeedVal(FdVals, "Prot_B3_kd", _Prot_B3_kd)
        _Prot_C_kd = GetFeedVal(FdVals, "Prot_C_kd", _Prot_C_kd)
        _LipolysisRate = GetFeedVal(FdVals, "LipolysisRate", _LipolysisRate)
        _AdjFactor = GetFeedVal(FdVals, "AdjFactor", _AdjFactor)

        _CHO_A1_ID = GetFeedVal(FdVals, "CHO_A1_ID", _CHO_A1_ID)
        _CHO_A2_ID = GetFeedVal(FdVals, "CHO_A2_ID", _CHO_A2_ID)
        _CHO_A3_ID = GetFeedVal(FdVals, "CHO_A3_ID", _CHO_A3_ID)
        _CHO_A4_ID = GetFeedVal(FdVals, "CHO_A4_ID", _CHO_A4_ID)
        _CHO_B1_ID = GetFeedVal(FdVals, "CHO_B1_ID", _CHO_B1_ID)
        _CHO_B2_ID = GetFeedVal(FdVals, "CHO_B2_ID", _CHO_B2_ID)
        _CHO_B3_ID = GetFeedVal(FdVals, "CHO_B3_ID", _CHO_B3_ID)
        _CHO_C_ID = GetFeedVal(FdVals, "CHO_C_ID", _CHO_C_ID)
        _Prot_A_ID = GetFeedVal(FdVals, "Prot_A_ID", _Prot_A_ID)
        _Prot_B1_ID = GetFeedVal(FdVals, "Prot_B1_ID", _Prot_B1_ID)
        _Prot_B2_ID = GetFeedVal(FdVals, "Prot_B2_ID", _Prot_B2_ID)
        _Prot_B3_ID = GetFeedVal(FdVals, "Prot_B3_ID", _Prot_B3_ID)
        _Prot_C_ID = GetFeedVal(FdVals, "Prot_C_ID", _Prot_C_ID)
        _Fat_ID = GetFeedVal(FdVals, "Fat_ID", _Fat_ID)
        _Ash_ID = GetFeedVal(FdVals, "Ash_ID", _Ash_ID)

        ' DHA_ID, EPA_ID and DPA_ID are read here, while DHA, EPA and DPA are separate keys read
        ' further down. A change to one of these names must be made in both places.
        _C12_0_ID = GetFeedVal(FdVals, "C12_0_ID", _C12_0_ID)
        _C14_0_ID = GetFeedVal(FdVals, "C14_0_ID", _C14_0_ID)
        _C16_0_ID = GetFeedVal(FdVals, "C16_0_ID", _C16_0_ID)
        _C16_1_ID = GetFeedVal(FdVals, "C16_1_ID", _C16_1_ID)
        _C18_0_ID = GetFeedVal(FdVals, "C18_0_ID", _C18_0_ID)
        _C18_1_Trans_ID = GetFeedVal(FdVals, "C18_1_Trans_ID", _C18_1_Trans_ID)
        _C18_1_Cis_ID = GetFeedVal(FdVals, "C18_1_Cis_ID", _C18_1_Cis_ID)
        _C18_2_ID = GetFeedVal(FdVals, "C18_2_ID", _C18_2_ID)
        _C18_3_ID = GetFeedVal(FdVals, "C18_3_ID", _C18_3_ID)
        _C18_4_ID = GetFeedVal(FdVals, "C18_4_ID", _C18_4_ID)
        _OtherLipid_ID = GetFeedVal(FdVals, "OtherLipid_ID", _OtherLipid_ID)
        _DHA_ID = GetFeedVal(FdVals, "DHA_ID", _DHA_ID)
        _EPA_ID = GetFeedVal(FdVals, "EPA_ID", _EPA_ID)
        _DPA_ID = GetFeedVal(FdVals, "DPA_ID", _DPA_ID)

        _NEl_3X = GetFeedVal(FdVals, "NEl_3X", _NEl_3X)

        ' Each BioAvail key is its base value's key plus the suffix _BioAvail. For example, Ca
        ' pairs with Ca_BioAvail. The two are still read independently.
        _Ca_BioAvail = GetFeedVal(FdVals, "Ca_BioAvail", _Ca_BioAvail)
        _P_BioAvail = GetFeedVal(FdVals, "P_BioAvail", _P_BioAvail)
        _Mg_BioAvail = GetFeedVal(FdVals, "Mg_BioAvail", _Mg_BioAvail)
        _K_BioAvail = GetFeedVal(FdVals, "K_BioAvail", _K_BioAvail)
        _S_BioAvail = GetFeedVal(FdVals, "S_BioAvail", _S_BioAvail)
        _Na_BioAvail = GetFeedVal(FdVals, "Na_BioAvail", _Na_BioAvail)
        _Cl_BioAvail = GetFeedVal(FdVals, "Cl_BioAvail", _Cl_BioAvail)
        _Fe_BioAvail = GetFeedVal(FdVals, "Fe_BioAvail", _Fe_BioAvail)
        _Zn_BioAvail = GetFeedVal(FdVals, "Zn_BioAvail", _Zn_BioAvail)
        _Cu_BioAvail = GetFeedVal(FdVals, "Cu_BioAvail", _Cu_BioAvail)
        _Mn_BioAvail = GetFeedVal(FdVals, "Mn_BioAvail", _Mn_BioAvail)
        _Se_BioAvail = GetFeedVal(FdVals, "Se_BioAvail", _Se_BioAvail)
        _Co_BioAvail = GetFeedVal(FdVals, "Co_BioAvail", _Co_BioAvail)
        _I_BioAvail = GetFeedVal(FdVals, "I_BioAvail", _I_BioAvail)
        _VitA_BioAvail = GetFeedVal(FdVals, "VitA_BioAvail", _VitA_BioAvail)
        _VitD_BioAvail = GetFeedVal(FdVals, "VitD_BioAvail", _VitD_BioAvail)
        _VitE_BioAvail = GetFeedVal(FdVals, "VitE_BioAvail", _VitE_BioAvail)
        _Monensin = GetFeedVal(FdVals, "Monensin", _Monensin)
        _Lasalocid = GetFeedVal(FdVals, "Lasalocid", _Lasalocid)
        _Decoquinate = GetFeedVal(FdVals, "Decoquinate", _Decoquinate)
        _Yeast = GetFeedVal(FdVals, "Yeast", _Yeast)
        _Beta_Agonist = GetFeedVal(FdVals, "Beta_Agonist", _Beta_Agonist)
        _Virginiamycin = GetFeedVal(FdVals, "Virginiamycin", _Virginiamycin)
        _Aureomycin = GetFeedVal(FdVals, "Aureomycin", _Aureomycin)
        _Chlortetracycline = GetFeedVal(FdVals, "Chlortetracycline", _Chlortetracycline)
        _Oxytetracycline = GetFeedVal(FdVals, "Oxytetracycline", _Oxytetracycline)
        _Salinomycin = GetFeedVal(FdVals, "Salinomycin", _Salinomycin)
        _Zinc_Bacitracin = GetFeedVal(FdVals, "Zinc_Bacitracin", _Zinc_Bacitracin)
        _Niacin = GetFeedVal(FdVals, "Niacin", _Niacin)
        _Biotin = GetFeedVal(FdVals, "Biotin", _Biotin)
        _Choline = GetFeedVal(FdVals, "Choline", _Choline)
        _Chromium = GetFeedVal(FdVals, "Chromium", _Chromium)
        _Org_Chromium = GetFeedVal(FdVals, "Org_Chromium", _Org_Chromium)
        _Org_Zinc = GetFeedVal(FdVals, "Org_Zinc", _Org_Zinc)
        _Org_Copper = GetFeedVal(FdVals, "Org_Copper", _Org_Copper)
        _Org_Manganese = GetFeedVal(FdVals, "Org_Manganese", _Org_Manganese)
        _Org_Selenium = GetFeedVal(FdVals, "Org_Selenium", _Org_Selenium)
        _Org_Cobalt = GetFeedVal(FdVals, "Org_Cobalt", _Org_Cobalt)
        _Enzymes = GetFeedVal(FdVals, "Enzymes", _Enzymes)
        _Toxin_Binders = GetFeedVal(FdVals, "Toxin_Binders", _Toxin_Binders)
        _Flavor = GetFeedVal(FdVals, "Flavor", _Flavor)
        _Inputted_DCAD1 = GetFeedVal(FdVals, "Inputted_DCAD1", _Inputted_DCAD1)
        _Inputted_DCAD2 = GetFeedVal(FdVals, "Inputted_DCAD2", _Inputted_DCAD2)
        ' The key is RUP, not Inputted_RUP. Unlike the DCAD, NEg, NEm and TDN lines, this field
        ' takes its value from a key that lacks the Inputted_ prefix.
        _Inputted_RUP = GetFeedVal(FdVals, "RUP", _Inputted_RUP)
        _Urea = GetFeedVal(FdVals, "Urea", _Urea)
        _Vegetable_Fat = GetFeedVal(FdVals, "Vegetable_Fat", _Vegetable_Fat)
        _Animal_Protein = GetFeedVal(FdVals, "Animal_Protein", _Animal_Protein)
        _Inputted_NEg = GetFeedVal(FdVals, "Inputted_NEg", _Inputted_NEg)
        _Inputted_NEm = GetFeedVal(FdVals, "Inputted_NEm", _Inputted_NEm)
        _Inputted_TDN = GetFeedVal(FdVals, "Inputted_TDN", _Inputted_TDN)
        _Salt = GetFeedVal(FdVals, "Salt", _Salt)
        _Organic_Fe = GetFeedVal(FdVals, "Organic_Fe", _Organic_Fe)
        _Carotene = GetFeedVal(FdVals, "Carotene", _Carotene)
        _Beta_Carotene = GetFeedVal(FdVals, "Beta_Carotene", _Beta_Carotene)
        _Thiamine = GetFeedVal(FdVals, "Thiamine", _Thiamine)
        _Amprolium = GetFeedVal(FdVals, "Amprolium", _Amprolium)
        _Bambermycin = GetFeedVal(FdVals, "Bambermycin", _Bambermycin)
        _Fenbendazole = GetFeedVal(FdVals, "Fenbendazole", _Fenbendazole)
        _MGA = GetFeedVal(FdVals, "MGA", _MGA)
        _Neomycin_Base = GetFeedVal(FdVals, "Neomycin_Base", _Neomycin_Base)

        _Rabon = GetFeedVal(FdVals, "Rabon", _Rabon)  'Changed to Rabon from Rofyl.  Rabon is active ingredient in Rofyl
        _Rumatel = GetFeedVal(FdVals, "Rumatel", _Rumatel)  'Added Rumentel 10/11
        _Tylosin = GetFeedVal(FdVals, "Tylosin", _Tylosin)
        _Tilmicosin = GetFeedVal(FdVals, "Tilmicosin", _Tilmicosin)
        _EDDI = GetFeedVal(FdVals, "EDDI", _EDDI)
        _Altosid = GetFeedVal(FdVals, "Altosid", _Altosid)
        _Clarifly = GetFeedVal(FdVals, "Clarifly", _Clarifly)
        _Zilpaterol = GetFeedVal(FdVals, "Zilpaterol", _Zilpaterol)
        _Natural_Vit_E = GetFeedVal(FdVals, "Natural_Vit_E", _Natural_Vit_E)

        _TSI = GetFeedVal(FdVals, "TSI", _TSI)
        ' The key is spelled Gosypol, matching the field. Any change to the spelling must be made
        ' to both the key and the field.
        _Gosypol = GetFeedVal(FdVals, "Gosypol", _Gosypol)

        _DHA = GetFeedVal(FdVals, "DHA", _DHA)
        _EPA = GetFeedVal(FdVals, "EPA", _EPA)
        _DPA = GetFeedVal(FdVals, "DPA", _DPA)

        _Molybdenum = GetFeedVal(FdVals, "Molybdenum", _Molybdenum)
        _Aflatoxin_B1 = GetFeedVal(FdVals, "Aflatoxin_B1", _Aflatoxin_B1)
        _Aflatoxin_B2 = GetFeedVal(FdVals, "Aflatoxin_B2", _Aflatoxin_B2)
        _Aflatoxin_G1 = GetFeedVal(FdVals, "Aflatoxin_G1", _Aflatoxin_G1)
        _Aflatoxin_G2 = GetFeedVal(FdVals, "Aflatoxin_G2", _Aflatoxin_G2)
        _Vomitoxin = GetFeedVal(FdVals, "Vomitoxin", _Vomitoxin)
        _DON_3_Acetyl = GetFeedVal(FdVals, "DON_3_Acetyl", _DON_3_Acetyl)
        _DON_15_Acetyl = GetFeedVal(FdVals, "DON_15_Acetyl", _DON_15_Acetyl)
        _Zearalenone = GetFeedVal(FdVals, "Zearalenone", _Zearalenone)
        _Ochratoxin = GetFeedVal(FdVals, "Ochratoxin", _Ochratoxin)
        _T2 = GetFeedVal(FdVals, "T2", _T2)
        _Fumonisin_B1 = GetFeedVal(FdVals, "Fumonisin_B1", _Fumonisin_B1)
        _Fumonisin_B2 = GetFeedVal(FdVals, "Fumonisin_B2", _Fumonisin_B2)
        _Fumonisin_B3 = GetFeedVal(FdVals, "Fumonisin_B3", _Fumonisin_B3)
        _Mold = GetFeedVal(FdVals, "Mold", _Mold)
        _Ergot = GetFeedVal(FdVals, "Ergot", _Ergot)
        _Slaframine = GetFeedVal(FdVals, "Slaframine", _Slaframine)
        _Patulin = GetFeedVal(FdVals, "Patulin", _Patulin)
        _Citrinin = GetFeedVal(FdVals, "Citrinin", _Citrinin)

        ' These values are copied as stored. The constructor computes nothing from uNDF, dNDF or
        ' starch entries, and any derived figures come from elsewhere.
        _P_Avail = GetFeedVal(FdVals, "P_Avail", _P_Avail)
        _uNDF = GetFeedVal(FdVals, "uNDF", _uNDF)
        _dNDF_x = GetFeedVal(FdVals, "dNDF_x", _dNDF_x)
        _dStarch2 = GetFeedVal(FdVals, "dStarch2", _dStarch2)
        _dStarch7 = GetFeedVal(FdVals, "dStarch7", _dStarch7)
        _dNDF_In_Vitro_Hours = GetFeedVal(FdVals, "dNDF_In_Vitro_Hours", _dNDF_In_Vitro_Hours)
        ' _uNDF_For_CHO_C is Boolean but is read as an integer. CInt(True) is -1 and CInt(False)
        ' is 0, so the field's current value reaches GetFeedVal as -1 or 0, and the result is then
        ' compared with 0. A stored 1 or -1 gives True, and a stored 0 gives False.
        _uNDF_For_CHO_C = GetFeedVal(FdVals, "uNDF_For_CHO_C", CInt(_uNDF_For_CHO_C)) <> 0
        _dNDF_12HR = GetFeedVal(FdVals, "dNDF_12HR", _dNDF_12HR)
        _dNDF_30HR = GetFeedVal(FdVals, "dNDF_30HR", _dNDF_30HR)
        _dNDF_72HR = GetFeedVal(FdVals, "dNDF_72HR", _dNDF_72HR)
        _dNDF_120HR = GetFeedVal(FdVals, "dNDF_120HR", _dNDF_120HR)
        _dNDF_240HR = GetFeedVal(FdVals, "dNDF_240HR", _dNDF_240HR)
        ' This uses the same integer pattern as _uNDF_For_CHO_C. Any nonzero stored value sets
        ' _Use_UN_Ross to True.
        _Use_UN_Ross = GetFeedVal(FdVals, "Use_UN_Ross", CInt(_Use_UN_Ross)) <> 0
        _RUN_Ross = GetFeedVal(FdVals, "RUN_Ross", _RUN_Ross)
        _IUN_Ross = GetFeedVal(FdVals, "IUN_Ross", _IUN_Ross)
        _CP_NPN = GetFeedVal(FdVals, "CP_NPN", _CP_NPN)
        _BMD = GetFeedVal(FdVals, "BMD", _BMD)
        _Sulfamethazine = GetFeedVal(FdVals, "Sulfamethazine", _Sulfamethazine)
        _Laidlomycin = GetFeedVal(FdVals, "Laidlomycin", _Laidlomycin)
        _Poloxalene = GetFeedVal(FdVals, "Poloxalene", _Poloxalene)
        _Ractopamine = GetFeedVal(FdVals, "Ractopamine", _Ractopamine)

        _Menadione = GetFeedVal(FdVals, "Menadione", _Menadione)
        _Vit_C = GetFeedVal(FdVals, "Vit_C", _Vit_C)
        _Riboflavin = GetFeedVal(FdVals, "Riboflavin", _Riboflavin)
        _PantothenicAcid = GetFeedVal(FdVals, "PantothenicAcid", _PantothenicAcid)
        _Pyridoxine = GetFeedVal(FdVals, "Pyridoxine", _Pyridoxine)
        _FolicAcid = GetFeedVal(FdVals, "FolicAcid", _FolicAcid)
        _Vit_B12 = GetFeedVal(FdVals, "Vit_B12", _Vit_B12)

        ' The calibrate entries are read like any other number. Nothing in this constructor
        ' applies them to the values loaded above.
        _Calibrate_Starch = GetFeedVal(FdVals, "Calibrate_Starch", _Calibrate_Starch)
        _Calibrate_Fiber = GetFeedVal(FdVals, "Calibrate_Fiber", _Calibrate_Fiber)
        _GPN = GetFeedVal(FdVals, "GPN", _GPN)
        _FPN = GetFeedVal(FdVals, "FPN", _FPN)

    End Sub

End Class 'End of Class
