' Gives read access to clsGIT's diet state: string-keyed Hashtables and Single totals for
' available minerals and vitamins, feed additives, supplemented nutrients, user-entered protein
' and energy values, toxins, and fiber and starch digestibility. Nearly every getter returns a
' backing field, so values are only as current as the code that last wrote them, and tables and
' totals are never reconciled here. The toxin DietConc getters are the exception: they divide a
' toxin total by _TotalDMFed on each read, so both must be set first. Indexed getters pull one
' table entry and rely on Option Strict Off to convert Object to Single.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Public Class clsGIT

#Region "Diet minerals available"
    ''' <summary>
    ''' Returns the same Hashtable instance held in _P_Avail, not a copy. An Add, Remove or
    ''' overwrite made through this property changes the table that every other reader of clsGIT
    ''' sees. If _P_Avail has not been assigned yet, the property returns Nothing, and indexing that
    ''' result throws NullReferenceException.
    ''' </summary>
    Public ReadOnly Property P_Avail() As Hashtable
        Get
            Return _P_Avail
        End Get
    End Property

    ''' <summary>
    ''' Looking up a key that is not present returns Nothing rather than throwing, because that is
    ''' how Hashtable's indexer behaves. Code that reads Mg_Avail directly must therefore handle
    ''' Nothing itself, unlike the indexed Single getters further down, which turn it into 0.
    ''' </summary>
    Public ReadOnly Property Mg_Avail() As Hashtable
        Get
            Return _Mg_Avail
        End Get
    End Property

    Public ReadOnly Property K_Avail() As Hashtable
        Get
            Return _K_Avail
        End Get
    End Property

    ''' <summary>
    ''' Hashtable is not generic, so entries come back typed as Object. A caller reading S_Avail
    ''' values must convert them; under this file's Option Strict Off, assigning one to a Single
    ''' does that conversion implicitly at run time.
    ''' </summary>
    Public ReadOnly Property S_Avail() As Hashtable
        Get
            Return _S_Avail
        End Get
    End Property

    Public ReadOnly Property Na_Avail() As Hashtable
        Get
            Return _Na_Avail
        End Get
    End Property

    Public ReadOnly Property Cl_Avail() As Hashtable
        Get
            Return _Cl_Avail
        End Get
    End Property

    ''' <summary>
    ''' Hashtable enumeration order is not defined, so a caller listing or accumulating Fe_Avail
    ''' entries must not rely on the order in which keys come back.
    ''' </summary>
    Public ReadOnly Property Fe_Avail() As Hashtable
        Get
            Return _Fe_Avail
        End Get
    End Property

    Public ReadOnly Property Zn_Avail() As Hashtable
        Get
            Return _Zn_Avail
        End Get
    End Property

    Public ReadOnly Property Cu_Avail() As Hashtable
        Get
            Return _Cu_Avail
        End Get
    End Property

    Public ReadOnly Property Mn_Avail() As Hashtable
        Get
            Return _Mn_Avail
        End Get
    End Property

    Public ReadOnly Property Se_Avail() As Hashtable
        Get
            Return _Se_Avail
        End Get
    End Property

    Public ReadOnly Property Co_Avail() As Hashtable
        Get
            Return _Co_Avail
        End Get
    End Property

    Public ReadOnly Property I_Avail() As Hashtable
        Get
            Return _I_Avail
        End Get
    End Property

    ''' <summary>
    ''' The vitamin tables sit in the same region as the sixteen mineral and vitamin getters from
    ''' P_Avail to VitE_Avail and share their shape, so one caller routine can handle all of them
    ''' alike.
    ''' </summary>
    Public ReadOnly Property VitA_Avail() As Hashtable
        Get
            Return _VitA_Avail
        End Get
    End Property

    Public ReadOnly Property VitD_Avail() As Hashtable
        Get
            Return _VitD_Avail
        End Get
    End Property

    Public ReadOnly Property VitE_Avail() As Hashtable
        Get
            Return _VitE_Avail
        End Get
    End Property
#End Region

#Region "Diet Availability Summed Totals"
    ''' <summary>
    ''' The diet-level figures below are plain Single fields returned as stored. Reading them
    ''' performs no summation over the Avail tables above. If an entry is changed through a table
    ''' property, the matching total keeps its old value until the code that computes it runs again.
    ''' </summary>
    Public ReadOnly Property Ca_Total_Avail() As Single
        Get
            Return _Ca_Total_Avail
        End Get
    End Property

    Public ReadOnly Property P_Total_Avail() As Single
        Get
            Return _P_Total_Avail
        End Get
    End Property

    Public ReadOnly Property Mg_Total_Avail() As Single
        Get
            Return _Mg_Total_Avail
        End Get
    End Property

    Public ReadOnly Property K_Total_Avail() As Single
        Get
            Return _K_Total_Avail
        End Get
    End Property

    Public ReadOnly Property S_Total_Avail() As Single
        Get
            Return _S_Total_Avail
        End Get
    End Property

    Public ReadOnly Property Na_Total_Avail() As Single
        Get
            Return _Na_Total_Avail
        End Get
    End Property

    Public ReadOnly Property Cl_Total_Avail() As Single
        Get
            Return _Cl_Total_Avail
        End Get
    End Property

    Public ReadOnly Property Fe_Total_Avail() As Single
        Get
            Return _Fe_Total_Avail
        End Get
    End Property

    Public ReadOnly Property Zn_Total_Avail() As Single
        Get
            Return _Zn_Total_Avail
        End Get
    End Property

    Public ReadOnly Property Cu_Total_Avail() As Single
        Get
            Return _Cu_Total_Avail
        End Get
    End Property

    Public ReadOnly Property Mn_Total_Avail() As Single
        Get
            Return _Mn_Total_Avail
        End Get
    End Property

    Public ReadOnly Property Se_Total_Avail() As Single
        Get
            Return _Se_Total_Avail
        End Get
    End Property

    Public ReadOnly Property Co_Total_Avail() As Single
        Get
            Return _Co_Total_Avail
        End Get
    End Property

    Public ReadOnly Property I_Total_Avail() As Single
        Get
            Return _I_Total_Avail
        End Get
    End Property

    Public ReadOnly Property VitA_Total_Avail() As Single
        Get
            Return _VitA_Total_Avail
        End Get
    End Property

    Public ReadOnly Property VitD_Total_Avail() As Single
        Get
            Return _VitD_Total_Avail
        End Get
    End Property

    Public ReadOnly Property VitE_Total_Avail() As Single
        Get
            Return _VitE_Total_Avail
        End Get
    End Property

    ''' <summary>
    ''' The per_ figures are fields separate from the matching _Total_Avail amounts and are not
    ''' derived from them on read. Ca_Total_Avail and per_Ca_Total_Avail can disagree if only one of
    ''' them has been updated.
    ''' </summary>
    Public ReadOnly Property per_Ca_Total_Avail() As Single
        Get
            Return _per_Ca_Total_Avail
        End Get
    End Property

    Public ReadOnly Property per_P_Total_Avail() As Single
        Get
            Return _per_P_Total_Avail
        End Get
    End Property

    Public ReadOnly Property per_Mg_Total_Avail() As Single
        Get
            Return _per_Mg_Total_Avail
        End Get
    End Property

    Public ReadOnly Property per_K_Total_Avail() As Single
        Get
            Return _per_K_Total_Avail
        End Get
    End Property

    Public ReadOnly Property per_S_Total_Avail() As Single
        Get
            Return _per_S_Total_Avail
        End Get
    End Property

    Public ReadOnly Property per_Na_Total_Avail() As Single
        Get
            Return _per_Na_Total_Avail
        End Get
    End Property

    Public ReadOnly Property per_Cl_Total_Avail() As Single
        Get
            Return _per_Cl_Total_Avail
        End Get
    End Property

    Public ReadOnly Property ppm_Fe_Total_Avail() As Single
        Get
            Return _ppm_Fe_Total_Avail
        End Get
    End Property

    Public ReadOnly Property ppm_Zn_Total_Avail() As Single
        Get
            Return _ppm_Zn_Total_Avail
        End Get
    End Property

    Public ReadOnly Property ppm_Cu_Total_Avail() As Single
        Get
            Return _ppm_Cu_Total_Avail
        End Get
    End Property

    Public ReadOnly Property ppm_Mn_Total_Avail() As Single
        Get
            Return _ppm_Mn_Total_Avail
        End Get
    End Property

    Public ReadOnly Property ppm_Se_Total_Avail() As Single
        Get
            Return _ppm_Se_Total_Avail
        End Get
    End Property

    Public ReadOnly Property ppm_Co_Total_Avail() As Single
        Get
            Return _ppm_Co_Total_Avail
        End Get
    End Property

    Public ReadOnly Property ppm_I_Total_Avail() As Single
        Get
            Return _ppm_I_Total_Avail
        End Get
    End Property

    ''' <summary>
    ''' VitA and VitD are exposed under a KIU_kg_ name while VitE uses IU_kg_, so a caller comparing
    ''' the three must allow for the differing prefix rather than assume one scale.
    ''' </summary>
    Public ReadOnly Property KIU_kg_VitA_Total_Avail() As Single
        Get
            Return _KIU_kg_VitA_Total_Avail
        End Get
    End Property

    Public ReadOnly Property KIU_kg_VitD_Total_Avail() As Single
        Get
            Return _KIU_kg_VitD_Total_Avail
        End Get
    End Property

    Public ReadOnly Property IU_kg_VitE_Total_Avail() As Single
        Get
            Return _IU_kg_VitE_Total_Avail
        End Get
    End Property

    ''' <summary>
    ''' Additive totals are exposed here only as single diet-level values, each paired by name with
    ''' a _DietConc getter further down.
    ''' </summary>
    Public ReadOnly Property Monensin_Total() As Single
        Get
            Return _Monensin_Total
        End Get
    End Property

    Public ReadOnly Property Lasalocid_Total() As Single
        Get
            Return _Lasalocid_Total
        End Get
    End Property

    Public ReadOnly Property Decoquinate_Total() As Single
        Get
            Return _Decoquinate_Total
        End Get
    End Property

    Public ReadOnly Property Yeast_Total() As Single
        Get
            Return _Yeast_Total
        End Get
    End Property

    Public ReadOnly Property Beta_Agonist_Total() As Single
        Get
            Return _Beta_Agonist_Total
        End Get
    End Property

    Public ReadOnly Property Virginiamycin_Total() As Single
        Get
            Return _Virginiamycin_Total
        End Get
    End Property

    Public ReadOnly Property Aureomycin_Total() As Single
        Get
            Return _Aureomycin_Total
        End Get
    End Property

    Public ReadOnly Property Chlortetracycline_Total() As Single
        Get
            Return _Chlortetracycline_Total
        End Get
    End Property

    Public ReadOnly Property Oxytetracycline_Total() As Single
        Get
            Return _Oxytetracycline_Total
        End Get
    End Property

    Public ReadOnly Property Salinomycin_Total() As Single
        Get
            Return _Salinomycin_Total
        End Get
    End Property

    Public ReadOnly Property Zinc_Bacitracin_Total() As Single
        Get
            Return _Zinc_Bacitracin_Total
        End Get
    End Property

    Public ReadOnly Property Enzymes_Total() As Single
        Get
            Return _Enzymes_Total
        End Get
    End Property

    Public ReadOnly Property Toxin_Binders_Total() As Single
        Get
            Return _Toxin_Binders_Total
        End Get
    End Property

    Public ReadOnly Property Flavor_Total() As Single
        Get
            Return _Flavor_Total
        End Get
    End Property

    ''' <summary>
    ''' Unlike the toxin DietConc getters near the end of this file, the additive DietConc values
    ''' are read straight from stored fields. Monensin_DietConc is therefore not recalculated when
    ''' Monensin_Total or _TotalDMFed changes; it reflects the last time its own field was written.
    ''' </summary>
    Public ReadOnly Property Monensin_DietConc() As Single
        Get
            Return _Monensin_DietConc
        End Get
    End Property

    Public ReadOnly Property Lasalocid_DietConc() As Single
        Get
            Return _Lasalocid_DietConc
        End Get
    End Property

    Public ReadOnly Property Decoquinate_DietConc() As Single
        Get
            Return _Decoquinate_DietConc
        End Get
    End Property

    Public ReadOnly Property Yeast_DietConc() As Single
        Get
            Return _Yeast_DietConc
        End Get
    End Property

    Public ReadOnly Property Beta_Agonist_DietConc() As Single
        Get
            Return _Beta_Agonist_DietConc
        End Get
    End Property

    Public ReadOnly Property Virginiamycin_DietConc() As Single
        Get
            Return _Virginiamycin_DietConc
        End Get
    End Property

    Public ReadOnly Property Aureomycin_DietConc() As Single
        Get
            Return _Aureomycin_DietConc
        End Get
    End Property

    Public ReadOnly Property Chlortetracycline_DietConc() As Single
        Get
            Return _Chlortetracycline_DietConc
        End Get
    End Property

    Public ReadOnly Property Oxytetracycline_DietConc() As Single
        Get
            Return _Oxytetracycline_DietConc
        End Get
    End Property

    Public ReadOnly Property Salinomycin_DietConc() As Single
        Get
            Return _Salinomycin_DietConc
        End Get
    End Property

    Public ReadOnly Property Zinc_Bacitracin_DietConc() As Single
        Get
            Return _Zinc_Bacitracin_DietConc
        End Get
    End Property

    Public ReadOnly Property Enzymes_DietConc() As Single
        Get
            Return _Enzymes_DietConc
        End Get
    End Property

    Public ReadOnly Property Toxin_Binders_DietConc() As Single
        Get
            Return _Toxin_Binders_DietConc
        End Get
    End Property

    Public ReadOnly Property Flavor_DietConc() As Single
        Get
            Return _Flavor_DietConc
        End Get
    End Property

    ''' <summary>
    ''' A second block of additives repeats the Total-then-DietConc layout. Amprolium_Total and
    ''' Amprolium_DietConc, like the earlier pairs, are independent fields, and no consistency
    ''' between them is enforced.
    ''' </summary>
    Public ReadOnly Property Amprolium_Total() As Single
        Get
            Return _Amprolium_Total
        End Get
    End Property

    Public ReadOnly Property Bambermycin_Total() As Single
        Get
            Return _Bambermycin_Total
        End Get
    End Property

    Public ReadOnly Property Fenbendazole_Total() As Single
        Get
            Return _Fenbendazole_Total
        End Get
    End Property

    Public ReadOnly Property MGA_Total() As Single
        Get
            Return _MGA_Total
        End Get
    End Property

    Public ReadOnly Property Neomycin_Base_Total() As Single
        Get
            Return _Neomycin_Base_Total
        End Get
    End Property

    Public ReadOnly Property Rabon_Total() As Single
        Get
            Return _Rabon_Total
        End Get
    End Property

    Public ReadOnly Property Rumatel_Total() As Single
        Get
            Return _Rumatel_Total
        End Get
    End Property

    Public ReadOnly Property Tylosin_Total() As Single
        Get
            Return _Tylosin_Total
        End Get
    End Property

    Public ReadOnly Property Tilmicosin_Total() As Single
        Get
            Return _Tilmicosin_Total
        End Get
    End Property

    Public ReadOnly Property EDDI_Total() As Single
        Get
            Return _EDDI_Total
        End Get
    End Property

    Public ReadOnly Property Altosid_Total() As Single
        Get
            Return _Altosid_Total
        End Get
    End Property

    Public ReadOnly Property Clarifly_Total() As Single
        Get
            Return _Clarifly_Total
        End Get
    End Property

    Public ReadOnly Property Zilpaterol_Total() As Single
        Get
            Return _Zilpaterol_Total
        End Get
    End Property

    Public ReadOnly Property Amprolium_DietConc() As Single
        Get
            Return _Amprolium_DietConc
        End Get
    End Property

    Public ReadOnly Property Bambermycin_DietConc() As Single
        Get
            Return _Bambermycin_DietConc
        End Get
    End Property

    Public ReadOnly Property Fenbendazole_DietConc() As Single
        Get
            Return _Fenbendazole_DietConc
        End Get
    End Property

    Public ReadOnly Property MGA_DietConc() As Single
        Get
            Return _MGA_DietConc
        End Get
    End Property

    Public ReadOnly Property Neomycin_Base_DietConc() As Single
        Get
            Return _Neomycin_Base_DietConc
        End Get
    End Property

    Public ReadOnly Property Rabon_DietConc() As Single
        Get
            Return _Rabon_DietConc
        End Get
    End Property

    Public ReadOnly Property Rumatel_DietConc() As Single
        Get
            Return _Rumatel_DietConc
        End Get
    End Property

    Public ReadOnly Property Tylosin_DietConc() As Single
        Get
            Return _Tylosin_DietConc
        End Get
    End Property

    Public ReadOnly Property Tilmicosin_DietConc() As Single
        Get
            Return _Tilmicosin_DietConc
        End Get
    End Property

    Public ReadOnly Property EDDI_DietConc() As Single
        Get
            Return _EDDI_DietConc
        End Get
    End Property

    Public ReadOnly Property Altosid_DietConc() As Single
        Get
            Return _Altosid_DietConc
        End Get
    End Property

    Public ReadOnly Property Clarifly_DietConc() As Single
        Get
            Return _Clarifly_DietConc
        End Get
    End Property

    Public ReadOnly Property Zilpaterol_DietConc() As Single
        Get
            Return _Zilpaterol_DietConc
        End Get
    End Property

    ''' <summary>
    ''' Niacin, biotin, choline and chromium each have an _Added value and a separate _Total value.
    ''' Both are plain stored fields, so nothing here establishes that a total includes the added
    ''' amount.
    ''' </summary>
    Public ReadOnly Property Niacin_Added() As Single
        Get
            Return _Niacin_Added
        End Get
    End Property

    Public ReadOnly Property Biotin_Added() As Single
        Get
            Return _Biotin_Added
        End Get
    End Property

    Public ReadOnly Property Choline_Added() As Single
        Get
            Return _Choline_Added
        End Get
    End Property

    Public ReadOnly Property Chromium_Added() As Single
        Get
            Return _Chromium_Added
        End Get
    End Property

    Public ReadOnly Property Niacin_Total() As Single
        Get
            Return _Niacin_Total
        End Get
    End Property

    Public ReadOnly Property Biotin_Total() As Single
        Get
            Return _Biotin_Total
        End Get
    End Property

    Public ReadOnly Property Choline_Total() As Single
        Get
            Return _Choline_Total
        End Get
    End Property

    Public ReadOnly Property Chromium_Total() As Single
        Get
            Return _Chromium_Total
        End Get
    End Property

    ''' <summary>
    ''' The Org_ totals stand apart from Zn_Total_Avail, Cu_Total_Avail and the other availability
    ''' fields; reading one never touches the other.
    ''' </summary>
    Public ReadOnly Property Org_Chromium_Total() As Single
        Get
            Return _Org_Chromium_Total
        End Get
    End Property

    Public ReadOnly Property Org_Zinc_Total() As Single
        Get
            Return _Org_Zinc_Total
        End Get
    End Property

    Public ReadOnly Property Org_Copper_Total() As Single
        Get
            Return _Org_Copper_Total
        End Get
    End Property

    Public ReadOnly Property Org_Manganese_Total() As Single
        Get
            Return _Org_Manganese_Total
        End Get
    End Property

    Public ReadOnly Property Org_Selenium_Total() As Single
        Get
            Return _Org_Selenium_Total
        End Get
    End Property

    Public ReadOnly Property Org_Cobalt_Total() As Single
        Get
            Return _Org_Cobalt_Total
        End Get
    End Property

    ''' <summary>
    ''' Salt_Total is its own field and is not linked here to Na_Total_Avail or Cl_Total_Avail.
    ''' </summary>
    Public ReadOnly Property Salt_Total() As Single
        Get
            Return _Salt_Total
        End Get
    End Property

    Public ReadOnly Property Organic_Fe_Total() As Single
        Get
            Return _Organic_Fe_Total
        End Get
    End Property

    Public ReadOnly Property Carotene_Total() As Single
        Get
            Return _Carotene_Total
        End Get
    End Property

    Public ReadOnly Property Beta_Carotene_Total() As Single
        Get
            Return _Beta_Carotene_Total
        End Get
    End Property

    Public ReadOnly Property Thiamine_Total() As Single
        Get
            Return _Thiamine_Total
        End Get
    End Property

    Public ReadOnly Property Natural_Vit_E_Total() As Single
        Get
            Return _Natural_Vit_E_Total
        End Get
    End Property

    Public ReadOnly Property Molybdenum_Total() As Single
        Get
            Return _Molybdenum_Total
        End Get
    End Property

    ''' <summary>
    ''' Naming in this group is mixed: niacin is exposed as per_Niacin_Total, while biotin, choline
    ''' and chromium use a _DietConc suffix. A caller looking for a matching pair must use these
    ''' exact names.
    ''' </summary>
    Public ReadOnly Property per_Niacin_Total() As Single
        Get
            Return _per_Niacin_Total
        End Get
    End Property

    Public ReadOnly Property Biotin_DietConc() As Single
        Get
            Return _Biotin_DietConc
        End Get
    End Property

    Public ReadOnly Property Choline_DietConc() As Single
        Get
            Return _Choline_DietConc
        End Get
    End Property

    Public ReadOnly Property Chromium_DietConc() As Single
        Get
            Return _Chromium_DietConc
        End Get
    End Property

    ''' <summary>
    ''' Each per_ value from here to per_Molybdenum is a stored field paired by name with a _Total
    ''' above, for example per_Org_Zinc with Org_Zinc_Total. Neither is computed from the other
    ''' here.
    ''' </summary>
    Public ReadOnly Property per_Org_Chromium() As Single
        Get
            Return _per_Org_Chromium
        End Get
    End Property

    Public ReadOnly Property per_Org_Zinc() As Single
        Get
            Return _per_Org_Zinc
        End Get
    End Property

    Public ReadOnly Property per_Org_Copper() As Single
        Get
            Return _per_Org_Copper
        End Get
    End Property

    Public ReadOnly Property per_Org_Manganese() As Single
        Get
            Return _per_Org_Manganese
        End Get
    End Property

    Public ReadOnly Property per_Org_Selenium() As Single
        Get
            Return _per_Org_Selenium
        End Get
    End Property

    Public ReadOnly Property per_Org_Cobalt() As Single
        Get
            Return _per_Org_Cobalt
        End Get
    End Property

    Public ReadOnly Property per_Salt() As Single
        Get
            Return _per_Salt
        End Get
    End Property

    Public ReadOnly Property per_Organic_Fe() As Single
        Get
            Return _per_Organic_Fe
        End Get
    End Property

    Public ReadOnly Property per_Carotene() As Single
        Get
            Return _per_Carotene
        End Get
    End Property

    Public ReadOnly Property per_Beta_Carotene() As Single
        Get
            Return _per_Beta_Carotene
        End Get
    End Property

    Public ReadOnly Property per_Thiamine() As Single
        Get
            Return _per_Thiamine
        End Get
    End Property

    Public ReadOnly Property per_Natural_Vit_E() As Single
        Get
            Return _per_Natural_Vit_E
        End Get
    End Property

    Public ReadOnly Property per_Molybdenum() As Single
        Get
            Return _per_Molybdenum
        End Get
    End Property
#End Region

#Region "Dietary components inputted by user and totals"
#Region "RUP"
    ''' <summary>
    ''' Looks up one entry of _RUP_Inputted by key X and returns it as Single. Hashtable.Item yields
    ''' Object, and Option Strict Off lets the Return convert it at run time. A missing key gives
    ''' Nothing, which converts to 0, so an absent key reads the same as an explicit zero. A Nothing
    ''' key makes Hashtable throw ArgumentNullException, and a stored value that cannot be converted
    ''' to Single throws InvalidCastException.
    ''' </summary>
    Public ReadOnly Property RUP_Inputted(ByVal X As String) As Single
        Get
            Return _RUP_Inputted.Item(X)
        End Get
    End Property
    ''' <summary>
    ''' The conversion narrows any numeric entry to Single. A Double such as 0.123456789 stored
    ''' under key X comes back as about 0.1234568, because Single keeps only about seven significant
    ''' digits.
    ''' </summary>
    Public ReadOnly Property RDP_Inputted(ByVal X As String) As Single
        Get
            Return _RDP_Inputted.Item(X)
        End Get
    End Property
    ''' <summary>
    ''' A missing key and a stored zero both return 0, so this getter cannot tell a caller whether
    ''' key X was ever entered. The table's ContainsKey, reached through the parameterless Urea
    ''' overload, answers that.
    ''' </summary>
    Public ReadOnly Property Urea(ByVal X As String) As Single
        Get
            Return _Urea.Item(X)
        End Get
    End Property
    Public ReadOnly Property Vegetable_Fat(ByVal X As String) As Single
        Get
            Return _Vegetable_Fat.Item(X)
        End Get
    End Property
    Public ReadOnly Property Animal_Protein(ByVal X As String) As Single
        Get
            Return _Animal_Protein.Item(X)
        End Get
    End Property
    ''' <summary>
    ''' If a table holds a String, for example text copied from an input field, the implicit
    ''' conversion parses it with the current culture. A value such as "1,5" can therefore convert
    ''' differently depending on the culture's decimal separator, or fail.
    ''' </summary>
    Public ReadOnly Property Inputted_NEg(ByVal X As String) As Single
        Get
            Return _Inputted_NEg.Item(X)
        End Get
    End Property
    Public ReadOnly Property Inputted_NEm(ByVal X As String) As Single
        Get
            Return _Inputted_NEm.Item(X)
        End Get
    End Property
    Public ReadOnly Property Inputted_NEl(ByVal X As String) As Single
        Get
            Return _Inputted_NEl.Item(X)
        End Get
    End Property
    Public ReadOnly Property Inputted_TDN(ByVal X As String) As Single
        Get
            Return _Inputted_TDN.Item(X)
        End Get
    End Property
    ''' <summary>
    ''' This parameterless overload shares its name with the indexed RUP_Inputted(X) above and
    ''' differs only by parameter list. It returns the _RUP_Inputted table itself, for iteration or
    ''' for changes that the indexed getter cannot make.
    ''' </summary>
    Public ReadOnly Property RUP_Inputted As Hashtable
        Get
            Return _RUP_Inputted
        End Get
    End Property
    Public ReadOnly Property RDP_Inputted As Hashtable
        Get
            Return _RDP_Inputted
        End Get
    End Property
    ''' <summary>
    ''' Setting an entry in the returned table changes what the indexed Urea getter returns at once,
    ''' while Urea_Total stays at its stored value.
    ''' </summary>
    Public ReadOnly Property Urea As Hashtable
        Get
            Return _Urea
        End Get
    End Property
    Public ReadOnly Property Vegetable_Fat As Hashtable
        Get
            Return _Vegetable_Fat
        End Get
    End Property
    Public ReadOnly Property Animal_Protein As Hashtable
        Get
            Return _Animal_Protein
        End Get
    End Property
    Public ReadOnly Property Inputted_NEg As Hashtable
        Get
            Return _Inputted_NEg
        End Get
    End Property
    Public ReadOnly Property Inputted_NEm As Hashtable
        Get
            Return _Inputted_NEm
        End Get
    End Property
    Public ReadOnly Property Inputted_NEl As Hashtable
        Get
            Return _Inputted_NEl
        End Get
    End Property
    Public ReadOnly Property Inputted_TDN As Hashtable
        Get
            Return _Inputted_TDN
        End Get
    End Property

    ''' <summary>
    ''' Total_Inputted_RUP and Total_Inputted_RDP are stored values. Whether they equal the sum of
    ''' their tables depends entirely on the code that last assigned them.
    ''' </summary>
    Public ReadOnly Property Total_Inputted_RUP() As Single
        Get
            Return _Total_Inputted_RUP
        End Get
    End Property

    Public ReadOnly Property Total_Inputted_RDP() As Single
        Get
            Return _Total_Inputted_RDP
        End Get
    End Property

    ''' <summary>
    ''' The RUP and RDP shares are each held twice, against CP and against DM, as four independent
    ''' fields. For a consistent diet, both bases must have been written from the same totals, which
    ''' nothing here checks.
    ''' </summary>
    Public ReadOnly Property per_Inputted_RUP_of_CP() As Single
        Get
            Return _per_Inputted_RUP_of_CP
        End Get
    End Property

    Public ReadOnly Property per_Inputted_RUP_of_DM() As Single
        Get
            Return _per_Inputted_RUP_of_DM
        End Get
    End Property

    Public ReadOnly Property per_Inputted_RDP_of_CP() As Single
        Get
            Return _per_Inputted_RDP_of_CP
        End Get
    End Property

    Public ReadOnly Property per_Inputted_RDP_of_DM() As Single
        Get
            Return _per_Inputted_RDP_of_DM
        End Get
    End Property

    Public ReadOnly Property Urea_Total() As Single
        Get
            Return _Urea_Total
        End Get
    End Property

    Public ReadOnly Property Vegetable_Fat_Total() As Single
        Get
            Return _Vegetable_Fat_Total
        End Get
    End Property

    Public ReadOnly Property Animal_Protein_Total() As Single
        Get
            Return _Animal_Protein_Total
        End Get
    End Property

    Public ReadOnly Property Inputted_NEg_Total() As Single
        Get
            Return _Inputted_NEg_Total
        End Get
    End Property

    Public ReadOnly Property Inputted_NEm_Total() As Single
        Get
            Return _Inputted_NEm_Total
        End Get
    End Property

    Public ReadOnly Property Inputted_NEl_Total() As Single
        Get
            Return _Inputted_NEl_Total
        End Get
    End Property

    ''' <summary>
    ''' Inputted_TDN_Total is stored beside Inputted_NEg_Total, Inputted_NEm_Total and
    ''' Inputted_NEl_Total with no relation kept between them, so each must be set by the code that
    ''' fills its own table.
    ''' </summary>
    Public ReadOnly Property Inputted_TDN_Total() As Single
        Get
            Return _Inputted_TDN_Total
        End Get
    End Property
#End Region

#Region "Toxic components"
    ''' <summary>
    ''' For the toxin tables, the 0-for-missing rule means a key with no recorded value reads
    ''' exactly like a measured zero through Aflatoxin_B1(X).
    ''' </summary>
    Public ReadOnly Property Aflatoxin_B1(ByVal X As String) As Single
        Get
            Return _Aflatoxin_B1.Item(X)
        End Get
    End Property
    Public ReadOnly Property Aflatoxin_B2(ByVal X As String) As Single
        Get
            Return _Aflatoxin_B2.Item(X)
        End Get
    End Property
    Public ReadOnly Property Aflatoxin_G1(ByVal X As String) As Single
        Get
            Return _Aflatoxin_G1.Item(X)
        End Get
    End Property
    Public ReadOnly Property Aflatoxin_G2(ByVal X As String) As Single
        Get
            Return _Aflatoxin_G2.Item(X)
        End Get
    End Property
    Public ReadOnly Property Vomitoxin(ByVal X As String) As Single
        Get
            Return _Vomitoxin.Item(X)
        End Get
    End Property
    Public ReadOnly Property DON_3_Acetyl(ByVal X As String) As Single
        Get
            Return _DON_3_Acetyl.Item(X)
        End Get
    End Property
    Public ReadOnly Property DON_15_Acetyl(ByVal X As String) As Single
        Get
            Return _DON_15_Acetyl.Item(X)
        End Get
    End Property
    Public ReadOnly Property Zearalenone(ByVal X As String) As Single
        Get
            Return _Zearalenone.Item(X)
        End Get
    End Property
    Public ReadOnly Property Ochratoxin(ByVal X As String) As Single
        Get
            Return _Ochratoxin.Item(X)
        End Get
    End Property
    Public ReadOnly Property T2(ByVal X As String) As Single
        Get
            Return _T2.Item(X)
        End Get
    End Property
    Public ReadOnly Property Fumonisin_B1(ByVal X As String) As Single
        Get
            Return _Fumonisin_B1.Item(X)
        End Get
    End Property
    Public ReadOnly Property Fumonisin_B2(ByVal X As String) As Single
        Get
            Return _Fumonisin_B2.Item(X)
        End Get
    End Property
    Public ReadOnly Property Fumonisin_B3(ByVal X As String) As Single
        Get
            Return _Fumonisin_B3.Item(X)
        End Get
    End Property
    Public ReadOnly Property Mold(ByVal X As String) As Single
        Get
            Return _Mold.Item(X)
        End Get
    End Property
    Public ReadOnly Property Ergot(ByVal X As String) As Single
        Get
            Return _Ergot.Item(X)
        End Get
    End Property
    Public ReadOnly Property Slaframine(ByVal X As String) As Single
        Get
            Return _Slaframine.Item(X)
        End Get
    End Property
    Public ReadOnly Property Patulin(ByVal X As String) As Single
        Get
            Return _Patulin.Item(X)
        End Get
    End Property
    Public ReadOnly Property Citrinin(ByVal X As String) As Single
        Get
            Return _Citrinin.Item(X)
        End Get
    End Property
    ''' <summary>
    ''' The toxin table getters return the live Hashtables. The toxin totals below are separate
    ''' fields and do not follow edits made through these tables.
    ''' </summary>
    Public ReadOnly Property Aflatoxin_B1 As Hashtable
        Get
            Return _Aflatoxin_B1
        End Get
    End Property
    Public ReadOnly Property Aflatoxin_B2 As Hashtable
        Get
            Return _Aflatoxin_B2
        End Get
    End Property
    Public ReadOnly Property Aflatoxin_G1 As Hashtable
        Get
            Return _Aflatoxin_G1
        End Get
    End Property
    Public ReadOnly Property Aflatoxin_G2 As Hashtable
        Get
            Return _Aflatoxin_G2
        End Get
    End Property
    Public ReadOnly Property Vomitoxin As Hashtable
        Get
            Return _Vomitoxin
        End Get
    End Property
    Public ReadOnly Property DON_3_Acetyl As Hashtable
        Get
            Return _DON_3_Acetyl
        End Get
    End Property
    Public ReadOnly Property DON_15_Acetyl As Hashtable
        Get
            Return _DON_15_Acetyl
        End Get
    End Property
    Public ReadOnly Property Zearalenone As Hashtable
        Get
            Return _Zearalenone
        End Get
    End Property
    Public ReadOnly Property Ochratoxin As Hashtable
        Get
            Return _Ochratoxin
        End Get
    End Property
    Public ReadOnly Property T2 As Hashtable
        Get
            Return _T2
        End Get
    End Property
    Public ReadOnly Property Fumonisin_B1 As Hashtable
        Get
            Return _Fumonisin_B1
        End Get
    End Property
    Public ReadOnly Property Fumonisin_B2 As Hashtable
        Get
            Return _Fumonisin_B2
        End Get
    End Property
    Public ReadOnly Property Fumonisin_B3 As Hashtable
        Get
            Return _Fumonisin_B3
        End Get
    End Property
    Public ReadOnly Property Mold As Hashtable
        Get
            Return _Mold
        End Get
    End Property
    Public ReadOnly Property Ergot As Hashtable
        Get
            Return _Ergot
        End Get
    End Property
    Public ReadOnly Property Slaframine As Hashtable
        Get
            Return _Slaframine
        End Get
    End Property
    Public ReadOnly Property Patulin As Hashtable
        Get
            Return _Patulin
        End Get
    End Property
    Public ReadOnly Property Citrinin As Hashtable
        Get
            Return _Citrinin
        End Get
    End Property

    ''' <summary>
    ''' Toxin totals are the numerators for the DietConc getters further down. Any change to them
    ''' shows up in those results at the next read, since the DietConc values are computed rather
    ''' than stored.
    ''' </summary>
    Public ReadOnly Property Aflatoxin_B1_Total() As Single
        Get
            Return _Aflatoxin_B1_Total
        End Get
    End Property
    Public ReadOnly Property Aflatoxin_B2_Total() As Single
        Get
            Return _Aflatoxin_B2_Total
        End Get
    End Property
    Public ReadOnly Property Aflatoxin_G1_Total() As Single
        Get
            Return _Aflatoxin_G1_Total
        End Get
    End Property
    Public ReadOnly Property Aflatoxin_G2_Total() As Single
        Get
            Return _Aflatoxin_G2_Total
        End Get
    End Property
    Public ReadOnly Property Vomitoxin_Total() As Single
        Get
            Return _Vomitoxin_Total
        End Get
    End Property
    Public ReadOnly Property DON_3_Acetyl_Total() As Single
        Get
            Return _DON_3_Acetyl_Total
        End Get
    End Property
    Public ReadOnly Property DON_15_Acetyl_Total() As Single
        Get
            Return _DON_15_Acetyl_Total
        End Get
    End Property
    Public ReadOnly Property Zearalenone_Total() As Single
        Get
            Return _Zearalenone_Total
        End Get
    End Property
    Public ReadOnly Property Ochratoxin_Total() As Single
        Get
            Return _Ochratoxin_Total
        End Get
    End Property
    Public ReadOnly Property T2_Total() As Single
        Get
            Return _T2_Total
        End Get
    End Property
    Public ReadOnly Property Fumonisin_B1_Total() As Single
        Get
            Return _Fumonisin_B1_Total
        End Get
    End Property
    Public ReadOnly Property Fumonisin_B2_Total() As Single
        Get
            Return _Fumonisin_B2_Total
        End Get
    End Property
    Public ReadOnly Property Fumonisin_B3_Total() As Single
        Get
            Return _Fumonisin_B3_Total
        End Get
    End Property
    Public ReadOnly Property Mold_Total() As Single
        Get
            Return _Mold_Total
        End Get
    End Property
    Public ReadOnly Property Ergot_Total() As Single
        Get
            Return _Ergot_Total
        End Get
    End Property
    Public ReadOnly Property Slaframine_Total() As Single
        Get
            Return _Slaframine_Total
        End Get
    End Property
    Public ReadOnly Property Patulin_Total() As Single
        Get
            Return _Patulin_Total
        End Get
    End Property
    Public ReadOnly Property Citrinin_Total() As Single
        Get
            Return _Citrinin_Total
        End Get
    End Property

    ''' <summary>
    ''' Computed on each read: the total is multiplied by 1000 and then divided by _TotalDMFed, and
    ''' the result is returned as Single. For example, with _Aflatoxin_B1_Total = 0.5 and
    ''' _TotalDMFed = 20, the result is 0.5 * 1000 / 20 = 25. A zero _TotalDMFed goes straight into
    ''' the division with no guard.
    ''' </summary>
    Public ReadOnly Property Aflatoxin_B1_DietConc As Single
        Get
            Return (_Aflatoxin_B1_Total * 1000 / _TotalDMFed)
        End Get
    End Property
    Public ReadOnly Property Aflatoxin_B2_DietConc As Single
        Get
            Return (_Aflatoxin_B2_Total * 1000 / _TotalDMFed)
        End Get
    End Property
    Public ReadOnly Property Aflatoxin_G1_DietConc As Single
        Get
            Return (_Aflatoxin_G1_Total * 1000 / _TotalDMFed)
        End Get
    End Property
    Public ReadOnly Property Aflatoxin_G2_DietConc As Single
        Get
            Return (_Aflatoxin_G2_Total * 1000 / _TotalDMFed)
        End Get
    End Property
    ''' <summary>
    ''' Vomitoxin is the last getter that applies the 1000 factor. The four aflatoxins and vomitoxin
    ''' share this scale, while every getter from DON_3_Acetyl_DietConc onward divides the raw
    ''' total.
    ''' </summary>
    Public ReadOnly Property Vomitoxin_DietConc As Single
        Get
            Return (_Vomitoxin_Total * 1000 / _TotalDMFed)
        End Get
    End Property
    ''' <summary>
    ''' No 1000 factor is applied here. With _DON_3_Acetyl_Total = 0.5 and _TotalDMFed = 20, the
    ''' result is 0.5 / 20 = 0.025, a thousandth of what the same numbers give for
    ''' Aflatoxin_B1_DietConc. Results from the two groups are on different scales and should not be
    ''' compared or summed directly.
    ''' </summary>
    Public ReadOnly Property DON_3_Acetyl_DietConc As Single
        Get
            Return (_DON_3_Acetyl_Total / _TotalDMFed)
        End Get
    End Property
    Public ReadOnly Property DON_15_Acetyl_DietConc As Single
        Get
            Return (_DON_15_Acetyl_Total / _TotalDMFed)
        End Get
    End Property
    Public ReadOnly Property Zearalenone_DietConc As Single
        Get
            Return (_Zearalenone_Total / _TotalDMFed)
        End Get
    End Property
    Public ReadOnly Property Ochratoxin_DietConc As Single
        Get
            Return (_Ochratoxin_Total / _TotalDMFed)
        End Get
    End Property
    Public ReadOnly Property T2_DietConc As Single
        Get
            Return (_T2_Total / _TotalDMFed)
        End Get
    End Property
    Public ReadOnly Property Fumonisin_B1_DietConc As Single
        Get
            Return (_Fumonisin_B1_Total / _TotalDMFed)
        End Get
    End Property
    Public ReadOnly Property Fumonisin_B2_DietConc As Single
        Get
            Return (_Fumonisin_B2_Total / _TotalDMFed)
        End Get
    End Property
    Public ReadOnly Property Fumonisin_B3_DietConc As Single
        Get
            Return (_Fumonisin_B3_Total / _TotalDMFed)
        End Get
    End Property
    ''' <summary>
    ''' Mold_DietConc uses the same plain ratio. Because every toxin DietConc getter reads
    ''' _TotalDMFed, updating that one field shifts all toxin concentrations at once without
    ''' touching their totals.
    ''' </summary>
    Public ReadOnly Property Mold_DietConc As Single
        Get
            Return (_Mold_Total / _TotalDMFed)
        End Get
    End Property
    Public ReadOnly Property Ergot_DietConc As Single
        Get
            Return (_Ergot_Total / _TotalDMFed)
        End Get
    End Property
    Public ReadOnly Property Slaframine_DietConc As Single
        Get
            Return (_Slaframine_Total / _TotalDMFed)
        End Get
    End Property
    Public ReadOnly Property Patulin_DietConc As Single
        Get
            Return (_Patulin_Total / _TotalDMFed)
        End Get
    End Property
    Public ReadOnly Property Citrinin_DietConc As Single
        Get
            Return (_Citrinin_Total / _TotalDMFed)
        End Get
    End Property
#End Region

#Region "Ingredient percentages and pounds of availability"
    ''' <summary>
    ''' P_Avail_Inputted(X) and the fiber and starch lookups below use the same run-time conversion
    ''' as the other indexed getters, so a key with no entry returns 0.
    ''' </summary>
    Public ReadOnly Property P_Avail_Inputted(ByVal X As String) As Single
        Get
            Return _P_Avail_Inputted.Item(X)
        End Get
    End Property

    Public ReadOnly Property uNDF(ByVal X As String) As Single
        Get
            Return _uNDF.Item(X)
        End Get
    End Property

    ''' <summary>
    ''' dNDF_x is one of several separately stored digestibility tables. The 12HR, 30HR, 72HR, 120HR
    ''' and 240HR variants are distinct Hashtables, and nothing in these getters relates them or
    ''' interpolates between them.
    ''' </summary>
    Public ReadOnly Property dNDF_x(ByVal X As String) As Single
        Get
            Return _dNDF_x.Item(X)
        End Get
    End Property

    ''' <summary>
    ''' dStarch2 and dStarch7 are two separate tables. Neither falls back to the other when a key is
    ''' missing; each simply returns 0.
    ''' </summary>
    Public ReadOnly Property dStarch2(ByVal X As String) As Single
        Get
            Return _dStarch2.Item(X)
        End Get
    End Property

    Public ReadOnly Property dStarch7(ByVal X As String) As Single
        Get
            Return _dStarch7.Item(X)
        End Get
    End Property

    Public ReadOnly Property dNDF_12HR(ByVal X As String) As Single
        Get
            Return _dNDF_12HR.Item(X)
        End Get
    End Property

    Public ReadOnly Property dNDF_30HR(ByVal X As String) As Single
        Get
            Return _dNDF_30HR.Item(X)
        End Get
    End Property

    Public ReadOnly Property dNDF_72HR(ByVal X As String) As Single
        Get
            Return _dNDF_72HR.Item(X)
        End Get
    End Property

    Public ReadOnly Property dNDF_120HR(ByVal X As String) As Single
        Get
            Return _dNDF_120HR.Item(X)
        End Get
    End Property

    Public ReadOnly Property dNDF_240HR(ByVal X As String) As Single
        Get
            Return _dNDF_240HR.Item(X)
        End Get
    End Property

    ''' <summary>
    ''' The parameterless overloads from here to dNDF_240HR return the tables themselves, with the
    ''' same live-reference behavior as the mineral tables at the top.
    ''' </summary>
    Public ReadOnly Property P_Avail_Inputted() As Hashtable
        Get
            Return _P_Avail_Inputted
        End Get
    End Property

    Public ReadOnly Property uNDF() As Hashtable
        Get
            Return _uNDF
        End Get
    End Property

    Public ReadOnly Property dNDF_x() As Hashtable
        Get
            Return _dNDF_x
        End Get
    End Property

    Public ReadOnly Property dStarch2() As Hashtable
        Get
            Return _dStarch2
        End Get
    End Property

    Public ReadOnly Property dStarch7() As Hashtable
        Get
            Return _dStarch7
        End Get
    End Property

    Public ReadOnly Property dNDF_12HR() As Hashtable
        Get
            Return _dNDF_12HR
        End Get
    End Property

    Public ReadOnly Property dNDF_30HR() As Hashtable
        Get
            Return _dNDF_30HR
        End Get
    End Property

    Public ReadOnly Property dNDF_72HR() As Hashtable
        Get
            Return _dNDF_72HR
        End Get
    End Property

    Public ReadOnly Property dNDF_120HR() As Hashtable
        Get
            Return _dNDF_120HR
        End Get
    End Property

    Public ReadOnly Property dNDF_240HR() As Hashtable
        Get
            Return _dNDF_240HR
        End Get
    End Property

    ''' <summary>
    ''' In this region, only P_Avail_Inputted, uNDF, dNDF_x, dStarch2 and dStarch7 have a diet-level
    ''' total getter. Each returns a stored field, not a sum taken over its table at read time.
    ''' </summary>
    Public ReadOnly Property P_Avail_Inputted_Total() As Single
        Get
            Return _P_Avail_Inputted_Total
        End Get
    End Property

    Public ReadOnly Property uNDF_Total() As Single
        Get
            Return _uNDF_Total
        End Get
    End Property

    Public ReadOnly Property dNDF_x_Total() As Single
        Get
            Return _dNDF_x_Total
        End Get
    End Property

    Public ReadOnly Property dStarch2_Total() As Single
        Get
            Return _dStarch2_Total
        End Get
    End Property

    Public ReadOnly Property dStarch7_Total() As Single
        Get
            Return _dStarch7_Total
        End Get
    End Property

#End Region
#End Region

End Class
