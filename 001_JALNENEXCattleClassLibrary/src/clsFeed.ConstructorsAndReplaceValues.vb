' Builds and updates clsFeed instances. A feed can be created from identity strings, converted
' from a water source sample, or copied field by field from an existing feed, either under new
' identity values or under the same ones. ReplaceValues overwrites most values of an existing feed
' from another feed but leaves its identity strings alone. The copying code reads the source feed
' through its properties and writes this feed's backing fields directly, so property setters never
' run during a copy or replace. WorkingPrice_DM derives a dry-matter price from _WorkingPrice and
' _DM. Edit_FeedID renames a feed only when the caller supplies its current ID. GetFeedVal reads a
' Single from a Hashtable and falls back to a given value.
Partial Public Class clsFeed


#Region "New Feed Definition"

    ''' <summary>
    ''' Sets only the four identity values, and sets them through their properties, so any setter
    ''' logic runs. Every other field keeps its declared default until a later assignment.
    ''' </summary>
    Public Sub New(ByVal FeedName As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String)
        Name = FeedName
        ' Me. is required here because the parameter has the same name as the property; without it
        ' the parameter would be assigned to itself and the property would stay unset.
        Me.Source = Source
        Me.SourceID = SourceID
        Me.Mill_ID = Mill_ID

    End Sub

    ''' <summary>
    ''' Turns a water sample into a feed with fixed identity strings, "NONE" placeholders,
    ''' sample-derived minerals and fixed bioavailability fractions. WS must not be Nothing, because
    ''' its Name is read first.
    ''' </summary>
    Public Sub New(ByVal WS As clsWaterSource_Sample)
        Name = WS.Name

        ' Source, SourceID and Mill_ID are the same constants for every water feed built here, so
        ' two water feeds differ in these four identity values only by Name.
        Source = "JALNENEX"
        SourceID = "WATER"
        Mill_ID = "JALNENEX"
        JALNENEX_Name = "NONE"
        JALNENEX_SourceID = "NONE"
        ' The VB date literal is month/day/year. It stands in as a fixed placeholder, like the
        ' "NONE" strings around it.
        JALNENEX_CreateDate = #1/1/1900#
        TAG_ID = "NONE"
        Alt_ID_1 = "NONE"
        Alt_ID_2 = "NONE"
        Alt_ID_3 = "NONE"
        Alt_ID_4 = "NONE"
        Product_Type = "NONE"
        FeedType = "Water"
        ' Water feeds built here start with Unlockable set to False, whatever that flag's default
        ' is.
        Unlockable = False
        ' The feed's update date is the sample date, not the time of conversion.
        LastUpdateDate = WS.SampleDate

        ' Ca, Cl, Mg, Na and K come from the sample's per-DM properties. Fe, Zn, Cu and Mn come
        ' from its ppm properties and are copied unconverted.
        DM = WS.DM
        Ca = WS.Ca_perDM
        Cl = WS.Cl_perDM
        ' Sulfur is the sample's per-DM value divided by 3 as a Single. For example, 0.9 becomes
        ' 0.3. No other mineral in this constructor is scaled.
        S = WS.S_perDM / 3.0!
        Mg = WS.Mg_perDM
        Na = WS.Na_perDM
        K = WS.K_perDM
        Fe = WS.Fe_ppm
        Zn = WS.Zn_ppm
        Cu = WS.Cu_ppm
        Mn = WS.Mn_ppm

        Cl_BioAvail = 0.9!
        S_BioAvail = 1.0!
        Ca_BioAvail = 0.6!
        Mg_BioAvail = 0.16!
        Na_BioAvail = 0.9!
        K_BioAvail = 0.9!
        Fe_BioAvail = 0.1!
        Zn_BioAvail = 0.15!
        Cu_BioAvail = 0.04!
        Mn_BioAvail = 0.01!
    End Sub


    ''' <summary>
    ''' Used to copy all the nutrient info from an existing feed to a new feed.
    ''' </summary>
    ''' <param name="ExistingFeed">Old feed value that we want to copy info from</param>
    ''' <param name="NewFeedName">Name of new feed</param>
    ''' <param name="NewSource">Name of feed source</param>
    ''' <param name="NewSourceID">Name of feed source ID value</param>
    ''' <param name="NewMill_ID">Name of Mill ID value</param>
    Public Sub New(ByVal ExistingFeed As clsFeed, ByVal NewFeedName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal NewMill_ID As String)

        ' Inside the With block, each .Member reads a property of ExistingFeed, so its getters
        ' run, while each _Member writes this object's field directly. If ExistingFeed is Nothing,
        ' the first member read throws a NullReferenceException.
        With ExistingFeed
            ' The four identity fields come from the parameters, not from ExistingFeed. Everything
            ' after them is taken from ExistingFeed.
            _Name = NewFeedName
            _Source = newSource
            _SourceID = newSourceID
            _Mill_ID = NewMill_ID
            _JALNENEX_Name = .JALNENEX_Name
            _JALNENEX_SourceID = .JALNENEX_SourceID
            _JALNENEX_CreateDate = .JALNENEX_CreateDate
            _TAG_ID = .TAG_ID
            _Alt_ID_1 = .Alt_ID_1
            _Alt_ID_2 = .Alt_ID_2
            _Alt_ID_3 = .Alt_ID_3
            _Alt_ID_4 = .Alt_ID_4
            _Product_Type = .Product_Type
            _FeedType = .FeedType
            _CompositeID = .CompositeID
            _VaryDM = .VaryDM
            ' Password and lock state are copied, so the new feed starts exactly as locked or
            ' unlocked as the one it was copied from.
            _Password = .Password
            _Locked = .Locked
            _Unlockable = .Unlockable
            ' Update date and last editor are copied too, so the copy reports the original's edit
            ' history rather than its own creation time.
            _LastUpdateDate = .LastUpdateDate
            _LastEditedBy = .LastEditedBy
            _BasePrice = .BasePrice
            _WorkingPrice = .WorkingPrice
            _Price_LastUpdateDate = .Price_LastUpdateDate
            _Purchased = .Purchased
            _OnFarm = .OnFarm
            _Available = .Available
            _Density = .Density
            _FeedDataSource = .FeedDataSource
            _Notes = .Notes

            ' per_Topdress and FeedingSheet_Exclude are carried by this constructor, which is one
            ' way it differs from ReplaceValues.
            _per_Topdress = .per_Topdress

            _FeedingSheet_Exclude = .FeedingSheet_Exclude

            _Lab = .Lab
            _LabSampleID = .LabSampleID
            ' The field and property names differ here (_SubmissionDate against
            ' LabSubmissionDate). Any rename has to keep this pairing, both here and in
            ' ReplaceValues.
            _SubmissionDate = .LabSubmissionDate
            _MinCompAmt = .MinCompAmt
            _MaxCompAmt = .MaxCompAmt
            _LDC_DefaultAmt = .LDC_DefaultAmt
            _LBC_DefaultAmt = .LBC_DefaultAmt
            _DC_DefaultAmt = .DC_DefaultAmt
            _RH_DefaultAmt = .RH_DefaultAmt
            _GF_DefaultAmt = .GF_DefaultAmt
            _DP_DefaultAmt = .DP_DefaultAmt
            _LDC_Opt_Min = .LDC_Opt_Min
            _LDC_Opt_Max = .LDC_Opt_Max
            _LBC_Opt_Min = .LBC_Opt_Min
            _LBC_Opt_Max = .LBC_Opt_Max
            _DC_Opt_Min = .DC_Opt_Min
            _DC_Opt_Max = .DC_Opt_Max
            _RH_Opt_Min = .RH_Opt_Min
            _RH_Opt_Max = .RH_Opt_Max
            _GF_Opt_Min = .GF_Opt_Min
            _GF_Opt_Max = .GF_Opt_Max
            _DP_Opt_Min = .DP_Opt_Min
            _DP_Opt_Max = .DP_Opt_Max
            _DM = .DM
            _Conc = .Conc
            _Forage = .Forage
            _CP = .CP
            _SP = .SP
            _NPN = .NPN
            _ADIP = .ADIP
            _NDIP = .NDIP
            _NFC = .NFC
            _Acetic = .Acetic
            _Propionic = .Propionic
            _Butyric = .Butyric
            _Lactic = .Lactic
            _OtherOas = .OtherOas
            _Sugar = .Sugar
            _Starch = .Starch
            _SolFiber = .SolFiber
            _ADF = .ADF
            _NDF = .NDF
            _peNDF = .peNDF
            _Lignin = .Lignin
            _Ash = .Ash
            _L1_RUP_1X = .L1_RUP_1X
            _Met = .Met
            _Lys = .Lys
            _Arg = .Arg
            _Thr = .Thr
            _Leu = .Leu
            _Ile = .Ile
            _Val = .Val
            _His = .His
            _Phe = .Phe
            _Trp = .Trp
            _Leucine = .Leucine
            _Isoleucine = .Isoleucine
            _Valine = .Valine
            _EE = .EE
            _TFA_EE = .TFA_EE
            _TFA_DM = .TFA_DM
            _Glycerol = .Glycerol
            _Pigment = .Pigment
            _C12_0 = .C12_0
            _C14_0 = .C14_0
            _C16_0 = .C16_0
            _C16_1 = .C16_1
            _C18_0 = .C18_0
            _C18_1_Trans = .C18_1_Trans
            _C18_1_Cis = .C18_1_Cis
            _C18_2 = .C18_2
            _C18_3 = .C18_3
            _C18_4 = .C18_4
            _Ca = .Ca
            _P = .P
            _Mg = .Mg
            _K = .K
            _S = .S
            _Na = .Na
            _Cl = .Cl
            _Fe = .Fe
            _Zn = .Zn
            _Cu = .Cu
            _Mn = .Mn
            _Se = .Se
            _Co = .Co
            _I = .I
            _VitA = .VitA
            _VitD = .VitD
            _VitE = .VitE
            _CHO_A1_kd = .CHO_A1_kd
            _CHO_A2_kd = .CHO_A2_kd
            _CHO_A3_kd = .CHO_A3_kd
            _CHO_A4_kd = .CHO_A4_kd
            _CHO_B1_kd = .CHO_B1_kd
            _CHO_B2_kd = .CHO_B2_kd
            _CHO_B3_kd = .CHO_B3_kd
            _CHO_C_kd = .CHO_C_kd
            _Prot_A_kd = .Prot_A_kd
            _Prot_B1_kd = .Prot_B1_kd
            _Prot_B2_kd = .Prot_B2_kd
            _Prot_B3_kd = .Prot_B3_kd
            _Prot_C_kd = .Prot_C_kd
            _LipolysisRate = .LipolysisRate
            _AdjFactor = .AdjFactor
            _CHO_A1_ID = .CHO_A1_ID
            _CHO_A2_ID = .CHO_A2_ID
            _CHO_A3_ID = .CHO_A3_ID
            _CHO_A4_ID = .CHO_A4_ID
            _CHO_B1_ID = .CHO_B1_ID
            _CHO_B2_ID = .CHO_B2_ID
            _CHO_B3_ID = .CHO_B3_ID
            _CHO_C_ID = .CHO_C_ID
            _Prot_A_ID = .Prot_A_ID
            _Prot_B1_ID = .Prot_B1_ID
            _Prot_B2_ID = .Prot_B2_ID
            _Prot_B3_ID = .Prot_B3_ID
            _Prot_C_ID = .Prot_C_ID
            _Fat_ID = .Fat_ID
            _Ash_ID = .Ash_ID
            _C12_0_ID = .C12_0_ID
            _C14_0_ID = .C14_0_ID
            _C16_0_ID = .C16_0_ID
            _C16_1_ID = .C16_1_ID
            _C18_0_ID = .C18_0_ID
            _C18_1_Trans_ID = .C18_1_Trans_ID
            _C18_1_Cis_ID = .C18_1_Cis_ID
            _C18_2_ID = .C18_2_ID
            _C18_3_ID = .C18_3_ID
            _C18_4_ID = .C18_4_ID
            _OtherLipid_ID = .OtherLipid_ID
            _DHA_ID = .DHA_ID
            _EPA_ID = .EPA_ID
            _DPA_ID = .DPA_ID
            _NEl_3X = .NEl_3X
            _Ca_BioAvail = .Ca_BioAvail
            _P_BioAvail = .P_BioAvail
            _Mg_BioAvail = .Mg_BioAvail
            _K_BioAvail = .K_BioAvail
            _S_BioAvail = .S_BioAvail
            _Na_BioAvail = .Na_BioAvail
            _Cl_BioAvail = .Cl_BioAvail
            _Fe_BioAvail = .Fe_BioAvail
            _Zn_BioAvail = .Zn_BioAvail
            _Cu_BioAvail = .Cu_BioAvail
            _Mn_BioAvail = .Mn_BioAvail
            _Se_BioAvail = .Se_BioAvail
            _Co_BioAvail = .Co_BioAvail
            _I_BioAvail = .I_BioAvail
            _VitA_BioAvail = .VitA_BioAvail
            _VitD_BioAvail = .VitD_BioAvail
            _VitE_BioAvail = .VitE_BioAvail
            _Monensin = .Monensin
            _Lasalocid = .Lasalocid
            _Decoquinate = .Decoquinate
            _Yeast = .Yeast
            _Beta_Agonist = .Beta_Agonist
            _Virginiamycin = .Virginiamycin
            _Aureomycin = .Aureomycin
            _Chlortetracycline = .Chlortetracycline
            _Oxytetracycline = .Oxytetracycline
            _Salinomycin = .Salinomycin
            _Zinc_Bacitracin = .Zinc_Bacitracin
            _Niacin = .Niacin
            _Biotin = .Biotin
            _Choline = .Choline
            _Chromium = .Chromium
            _Org_Chromium = .Org_Chromium
            _Org_Zinc = .Org_Zinc
            _Org_Copper = .Org_Copper
            _Org_Manganese = .Org_Manganese
            _Org_Selenium = .Org_Selenium
            _Org_Cobalt = .Org_Cobalt
            _Enzymes = .Enzymes
            _Toxin_Binders = .Toxin_Binders
            _Flavor = .Flavor
            _Inputted_DCAD1 = .Inputted_DCAD1
            _Inputted_DCAD2 = .Inputted_DCAD2
            _Inputted_RUP = .Inputted_RUP
            _Urea = .Urea
            _Vegetable_Fat = .Vegetable_Fat
            _Animal_Protein = .Animal_Protein
            _Inputted_NEg = .Inputted_NEg
            _Inputted_NEm = .Inputted_NEm
            _Inputted_TDN = .Inputted_TDN
            _Salt = .Salt
            _Organic_Fe = .Organic_Fe
            _Carotene = .Carotene
            _Beta_Carotene = .Beta_Carotene
            _Thiamine = .Thiamine
            _Amprolium = .Amprolium
            _Bambermycin = .Bambermycin
            _Fenbendazole = .Fenbendazole
            _MGA = .MGA
            _Neomycin_Base = .Neomycin_Base
            _Rabon = .Rabon
            _Rumatel = .Rumatel
            _Tylosin = .Tylosin
            _Tilmicosin = .Tilmicosin
            _EDDI = .EDDI
            _Altosid = .Altosid
            _Clarifly = .Clarifly
            _Zilpaterol = .Zilpaterol
            _Natural_Vit_E = .Natural_Vit_E
            _TSI = .TSI
            _Gosypol = .Gosypol
            _DHA = .DHA
            _EPA = .EPA
            _DPA = .DPA
            _Molybdenum = .Molybdenum
            _Aflatoxin_B1 = .Aflatoxin_B1
            _Aflatoxin_B2 = .Aflatoxin_B2
            _Aflatoxin_G1 = .Aflatoxin_G1
            _Aflatoxin_G2 = .Aflatoxin_G2
            _Vomitoxin = .Vomitoxin
            _DON_3_Acetyl = .DON_3_Acetyl
            _DON_15_Acetyl = .DON_15_Acetyl
            _Zearalenone = .Zearalenone
            _Ochratoxin = .Ochratoxin
            _T2 = .T2
            _Fumonisin_B1 = .Fumonisin_B1
            _Fumonisin_B2 = .Fumonisin_B2
            _Fumonisin_B3 = .Fumonisin_B3
            _Mold = .Mold
            _Ergot = .Ergot
            _Slaframine = .Slaframine
            _Patulin = .Patulin
            _Citrinin = .Citrinin
            _P_Avail = .P_Avail
            _uNDF = .uNDF
            _dNDF_x = .dNDF_x
            _dStarch2 = .dStarch2
            _dStarch7 = .dStarch7
            _dNDF_In_Vitro_Hours = .dNDF_In_Vitro_Hours
            _uNDF_For_CHO_C = .uNDF_For_CHO_C
            _dNDF_12HR = .dNDF_12HR
            _dNDF_30HR = .dNDF_30HR
            _dNDF_72HR = .dNDF_72HR
            _dNDF_120HR = .dNDF_120HR
            _dNDF_240HR = .dNDF_240HR
            _Use_UN_Ross = .Use_UN_Ross
            _RUN_Ross = .RUN_Ross
            _IUN_Ross = .IUN_Ross
            ' From CP_NPN to the end of the block, fields are copied only by this constructor;
            ' ReplaceValues stops before them.
            _CP_NPN = .CP_NPN
            _BMD = .BMD
            _Sulfamethazine = .Sulfamethazine
            _Laidlomycin = .Laidlomycin
            _Poloxalene = .Poloxalene
            _Ractopamine = .Ractopamine
            _Menadione = .Menadione
            _Vit_C = .Vit_C
            _Riboflavin = .Riboflavin
            _PantothenicAcid = .PantothenicAcid
            _Pyridoxine = .Pyridoxine
            _FolicAcid = .FolicAcid
            _Vit_B12 = .Vit_B12
            _Calibrate_Starch = .Calibrate_Starch
            _Calibrate_Fiber = .Calibrate_Fiber
            _GPN = .GPN
            ' A field added to the class is not copied unless it is also listed in this block, and
            ' in ReplaceValues when it should follow a newer feed.
            _FPN = .FPN

        End With
    End Sub

    ''' <summary>
    ''' This is used to simply copy an existing feed.
    ''' </summary>
    ''' <param name="ExistingFeed">Old feed value that we want to copy info from</param>
''' <remarks>This is the version used when versioning feeds.  Both property
    ''' files have the same feed ID / name.</remarks>
    Public Sub New(ByVal ExistingFeed As clsFeed)
        ' Me.New has to be the first statement of the constructor. Passing ExistingFeed's own
        ' Name, Source, SourceID and Mill_ID gives a copy that carries the same four identity
        ' values as the original.
        Me.New(ExistingFeed, ExistingFeed.Name,
               ExistingFeed.Source, ExistingFeed.SourceID, ExistingFeed.Mill_ID)
    End Sub

#End Region


#Region "Replace Feed Nutrition Info"

    ''' <summary>
    ''' Only replaces feed nutrition info (not LMU info, not locations, etc, not which sample is the working sample)
    ''' </summary>
''' <remarks>This is the version used to replace the sample info being fed based on
    ''' a standard version that has more data.</remarks>
    Public Sub ReplaceValues(ByVal MoreRecentFeed As clsFeed)
        ' Name, Source, SourceID, Mill_ID, the JALNENEX fields, TAG_ID, the Alt IDs and
        ' Product_Type are not touched, so the feed keeps its identity while its values change.
        ' Lock state, password and prices are taken from MoreRecentFeed along with the nutrients.
        ' per_Topdress, FeedingSheet_Exclude and the fields from CP_NPN onward, which the copy
        ' constructor carries, are not assigned here, so they keep this feed's values. As in the
        ' copy constructor, fields are set directly and property setters are bypassed.
        ' MoreRecentFeed must not be Nothing.
        With MoreRecentFeed
            ' FeedType and CompositeID are replaced together with the nutrients, so the feed can
            ' change its type while keeping its name and IDs.
            _FeedType = .FeedType
            _CompositeID = .CompositeID
            _VaryDM = .VaryDM
            _Password = .Password
            _Locked = .Locked
            _Unlockable = .Unlockable
            ' The update date and editor become those of MoreRecentFeed, not the moment this
            ' method runs.
            _LastUpdateDate = .LastUpdateDate
            _LastEditedBy = .LastEditedBy
            _BasePrice = .BasePrice
            ' _WorkingPrice is replaced together with _DM further down, so WorkingPrice_DM
            ' reflects both new values once this method returns.
            _WorkingPrice = .WorkingPrice
            _Price_LastUpdateDate = .Price_LastUpdateDate
            _Purchased = .Purchased
            _OnFarm = .OnFarm
            _Available = .Available
            _Density = .Density
            _FeedDataSource = .FeedDataSource
            _Notes = .Notes

            _Lab = .Lab
            _LabSampleID = .LabSampleID
            ' The lab submission date uses the same field/property name pairing as in the copy
            ' constructor.
            _SubmissionDate = .LabSubmissionDate
            _MinCompAmt = .MinCompAmt
            _MaxCompAmt = .MaxCompAmt
            _LDC_DefaultAmt = .LDC_DefaultAmt
            _LBC_DefaultAmt = .LBC_DefaultAmt
            _DC_DefaultAmt = .DC_DefaultAmt
            _RH_DefaultAmt = .RH_DefaultAmt
            _GF_DefaultAmt = .GF_DefaultAmt
            _DP_DefaultAmt = .DP_DefaultAmt
            _LDC_Opt_Min = .LDC_Opt_Min
            _LDC_Opt_Max = .LDC_Opt_Max
            _LBC_Opt_Min = .LBC_Opt_Min
            _LBC_Opt_Max = .LBC_Opt_Max
            _DC_Opt_Min = .DC_Opt_Min
            _DC_Opt_Max = .DC_Opt_Max
            _RH_Opt_Min = .RH_Opt_Min
            _RH_Opt_Max = .RH_Opt_Max
            _GF_Opt_Min = .GF_Opt_Min
            _GF_Opt_Max = .GF_Opt_Max
            _DP_Opt_Min = .DP_Opt_Min
            _DP_Opt_Max = .DP_Opt_Max
            ' A new _DM changes WorkingPrice_DM even when the price stays the same.
            _DM = .DM
            _Conc = .Conc
            _Forage = .Forage
            _CP = .CP
            _SP = .SP
            _NPN = .NPN
            _ADIP = .ADIP
            _NDIP = .NDIP
            _NFC = .NFC
            _Acetic = .Acetic
            _Propionic = .Propionic
            _Butyric = .Butyric
            _Lactic = .Lactic
            _OtherOas = .OtherOas
            _Sugar = .Sugar
            _Starch = .Starch
            _SolFiber = .SolFiber
            _ADF = .ADF
            _NDF = .NDF
            _peNDF = .peNDF
            _Lignin = .Lignin
            _Ash = .Ash
            _L1_RUP_1X = .L1_RUP_1X
            _Met = .Met
            _Lys = .Lys
            _Arg = .Arg
            _Thr = .Thr
            _Leu = .Leu
            _Ile = .Ile
            _Val = .Val
            _His = .His
            _Phe = .Phe
            _Trp = .Trp
            _Leucine = .Leucine
            _Isoleucine = .Isoleucine
            _Valine = .Valine
            _EE = .EE
            _TFA_EE = .TFA_EE
            _TFA_DM = .TFA_DM
            _Glycerol = .Glycerol
            _Pigment = .Pigment
            _C12_0 = .C12_0
            _C14_0 = .C14_0
            _C16_0 = .C16_0
            _C16_1 = .C16_1
            _C18_0 = .C18_0
            _C18_1_Trans = .C18_1_Trans
            _C18_1_Cis = .C18_1_Cis
            _C18_2 = .C18_2
            _C18_3 = .C18_3
            _C18_4 = .C18_4
            _Ca = .Ca
            _P = .P
            _Mg = .Mg
            _K = .K
            _S = .S
            _Na = .Na
            _Cl = .Cl
            _Fe = .Fe
            _Zn = .Zn
            _Cu = .Cu
            _Mn = .Mn
            _Se = .Se
            _Co = .Co
            _I = .I
            _VitA = .VitA
            _VitD = .VitD
            _VitE = .VitE
            _CHO_A1_kd = .CHO_A1_kd
            _CHO_A2_kd = .CHO_A2_kd
            _CHO_A3_kd = .CHO_A3_kd
            _CHO_A4_kd = .CHO_A4_kd
            _CHO_B1_kd = .CHO_B1_kd
            _CHO_B2_kd = .CHO_B2_kd
            _CHO_B3_kd = .CHO_B3_kd
            _CHO_C_kd = .CHO_C_kd
            _Prot_A_kd = .Prot_A_kd
            _Prot_B1_kd = .Prot_B1_kd
            _Prot_B2_kd = .Prot_B2_kd
            _Prot_B3_kd = .Prot_B3_kd
            _Prot_C_kd = .Prot_C_kd
            _LipolysisRate = .LipolysisRate
            _AdjFactor = .AdjFactor
            _CHO_A1_ID = .CHO_A1_ID
            _CHO_A2_ID = .CHO_A2_ID
            _CHO_A3_ID = .CHO_A3_ID
            _CHO_A4_ID = .CHO_A4_ID
            _CHO_B1_ID = .CHO_B1_ID
            _CHO_B2_ID = .CHO_B2_ID
            _CHO_B3_ID = .CHO_B3_ID
            _CHO_C_ID = .CHO_C_ID
            _Prot_A_ID = .Prot_A_ID
            _Prot_B1_ID = .Prot_B1_ID
            _Prot_B2_ID = .Prot_B2_ID
            _Prot_B3_ID = .Prot_B3_ID
            _Prot_C_ID = .Prot_C_ID
            _Fat_ID = .Fat_ID
            _Ash_ID = .Ash_ID
            _C12_0_ID = .C12_0_ID
            _C14_0_ID = .C14_0_ID
            _C16_0_ID = .C16_0_ID
            _C16_1_ID = .C16_1_ID
            _C18_0_ID = .C18_0_ID
            _C18_1_Trans_ID = .C18_1_Trans_ID
            _C18_1_Cis_ID = .C18_1_Cis_ID
            _C18_2_ID = .C18_2_ID
            _C18_3_ID = .C18_3_ID
            _C18_4_ID = .C18_4_ID
            _OtherLipid_ID = .OtherLipid_ID
            _DHA_ID = .DHA_ID
            _EPA_ID = .EPA_ID
            _DPA_ID = .DPA_ID
            _NEl_3X = .NEl_3X
            ' The bioavailability fractions are replaced as well. A water feed built from a sample
            ' loses its fixed fractions if it takes values from a feed that holds other ones.
            _Ca_BioAvail = .Ca_BioAvail
            _P_BioAvail = .P_BioAvail
            _Mg_BioAvail = .Mg_BioAvail
            _K_BioAvail = .K_BioAvail
            _S_BioAvail = .S_BioAvail
            _Na_BioAvail = .Na_BioAvail
            _Cl_BioAvail = .Cl_BioAvail
            _Fe_BioAvail = .Fe_BioAvail
            _Zn_BioAvail = .Zn_BioAvail
            _Cu_BioAvail = .Cu_BioAvail
            _Mn_BioAvail = .Mn_BioAvail
            _Se_BioAvail = .Se_BioAvail
            _Co_BioAvail = .Co_BioAvail
            _I_BioAvail = .I_BioAvail
            _VitA_BioAvail = .VitA_BioAvail
            _VitD_BioAvail = .VitD_BioAvail
            _VitE_BioAvail = .VitE_BioAvail
            _Monensin = .Monensin
            _Lasalocid = .Lasalocid
            _Decoquinate = .Decoquinate
            _Yeast = .Yeast
            _Beta_Agonist = .Beta_Agonist
            _Virginiamycin = .Virginiamycin
            _Aureomycin = .Aureomycin
            _Chlortetracycline = .Chlortetracycline
            _Oxytetracycline = .Oxytetracycline
            _Salinomycin = .Salinomycin
            _Zinc_Bacitracin = .Zinc_Bacitracin
            _Niacin = .Niacin
            _Biotin = .Biotin
            _Choline = .Choline
            _Chromium = .Chromium
            _Org_Chromium = .Org_Chromium
            _Org_Zinc = .Org_Zinc
            _Org_Copper = .Org_Copper
            _Org_Manganese = .Org_Manganese
            _Org_Selenium = .Org_Selenium
            _Org_Cobalt = .Org_Cobalt
            _Enzymes = .Enzymes
            _Toxin_Binders = .Toxin_Binders
            _Flavor = .Flavor
            _Inputted_DCAD1 = .Inputted_DCAD1
            _Inputted_DCAD2 = .Inputted_DCAD2
            _Inputted_RUP = .Inputted_RUP
            _Urea = .Urea
            _Vegetable_Fat = .Vegetable_Fat
            _Animal_Protein = .Animal_Protein
            _Inputted_NEg = .Inputted_NEg
            _Inputted_NEm = .Inputted_NEm
            _Inputted_TDN = .Inputted_TDN
            _Salt = .Salt
            _Organic_Fe = .Organic_Fe
            _Carotene = .Carotene
            _Beta_Carotene = .Beta_Carotene
            _Thiamine = .Thiamine
            _Amprolium = .Amprolium
            _Bambermycin = .Bambermycin
            _Fenbendazole = .Fenbendazole
            _MGA = .MGA
            _Neomycin_Base = .Neomycin_Base
            _Rabon = .Rabon
            _Rumatel = .Rumatel
            _Tylosin = .Tylosin
            _Tilmicosin = .Tilmicosin
            _EDDI = .EDDI
            _Altosid = .Altosid
            _Clarifly = .Clarifly
            _Zilpaterol = .Zilpaterol
            _Natural_Vit_E = .Natural_Vit_E
            _TSI = .TSI
            _Gosypol = .Gosypol
            _DHA = .DHA
            _EPA = .EPA
            _DPA = .DPA
            _Molybdenum = .Molybdenum
            _Aflatoxin_B1 = .Aflatoxin_B1
            _Aflatoxin_B2 = .Aflatoxin_B2
            _Aflatoxin_G1 = .Aflatoxin_G1
            _Aflatoxin_G2 = .Aflatoxin_G2
            _Vomitoxin = .Vomitoxin
            _DON_3_Acetyl = .DON_3_Acetyl
            _DON_15_Acetyl = .DON_15_Acetyl
            _Zearalenone = .Zearalenone
            _Ochratoxin = .Ochratoxin
            _T2 = .T2
            _Fumonisin_B1 = .Fumonisin_B1
            _Fumonisin_B2 = .Fumonisin_B2
            _Fumonisin_B3 = .Fumonisin_B3
            _Mold = .Mold
            _Ergot = .Ergot
            _Slaframine = .Slaframine
            _Patulin = .Patulin
            _Citrinin = .Citrinin
            _P_Avail = .P_Avail
            _uNDF = .uNDF
            _dNDF_x = .dNDF_x
            _dStarch2 = .dStarch2
            _dStarch7 = .dStarch7
            _dNDF_In_Vitro_Hours = .dNDF_In_Vitro_Hours
            _uNDF_For_CHO_C = .uNDF_For_CHO_C
            _dNDF_12HR = .dNDF_12HR
            _dNDF_30HR = .dNDF_30HR
            _dNDF_72HR = .dNDF_72HR
            _dNDF_120HR = .dNDF_120HR
            _dNDF_240HR = .dNDF_240HR
            _Use_UN_Ross = .Use_UN_Ross
            _RUN_Ross = .RUN_Ross
            ' The list ends here with the Ross fields. Fields the copy constructor assigns after
            ' IUN_Ross stay as they were on this feed.
            _IUN_Ross = .IUN_Ross
        End With
    End Sub

#End Region


#Region "Shortcut tools for working price"

    ''' <summary>
    ''' This puts the working price on a dry matter value
    ''' </summary>
    ''' <value>Cost on a dry matter basis</value>
    ''' <returns>Cost per 100# dry matter</returns>
    ''' <remarks>Cannot set working price using this variable; to set price, change price and DM values</remarks>
    Public ReadOnly Property WorkingPrice_DM() As Single
        Get
            ' Guards the division below. With a DM of zero or less, a very large constant is
            ' returned instead of a division by zero or a negative price.
            If _DM > 0 Then
                ' _DM is treated as a percentage and turned into a fraction. For example, a
                ' working price of 10 with a DM of 40 gives 10 / 0.4 = 25.
                Return _WorkingPrice / (_DM / 100)
            Else
                ' The ! suffix makes this a Single literal, matching the property's return type.
                Return 1000000000.0!
            End If
        End Get
    End Property
#End Region

#Region "Edit"
    ''' <summary>
    ''' This subroutine is for changing the feedID (which comes from three different variables).
    ''' </summary>
    ''' <param name="curFeedID">Current feedID</param>
    ''' <param name="newName">New feed name</param>
    ''' <param name="newSource">New feed source</param>
    ''' <param name="newSourceID">New SourceID variable</param>
    ''' <param name="newMill_ID">New Mill_ID variable</param>
    Public Sub Edit_FeedID(ByVal curFeedID As String, ByVal newName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newMill_ID As String)


        ' Nothing changes unless this feed's ID equals curFeedID, and a mismatch returns silently,
        ' so the caller cannot tell whether the rename happened. The four fields are written
        ' directly, so property setters do not run.
        If Me.ID = curFeedID Then
            _Name = newName
            _Source = newSource
            _SourceID = newSourceID
            _Mill_ID = newMill_ID
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Returns the numeric value from FeedHashTble if key is there or returns the numeric value in currentVal
    ''' </summary>
    ''' <param name="Hsh">Hash table</param>
    ''' <param name="Key">Key name</param>
    ''' <param name="Orig">Current value</param>
    Public Function GetFeedVal(ByVal Hsh As Hashtable, ByVal Key As String, ByVal Orig As Single) As Single
        ' Every failure returns Orig, so the caller never sees an exception. This covers a Hsh of
        ' Nothing (a NullReferenceException on ContainsKey), a Key of Nothing (an
        ' ArgumentNullException from Hashtable) and a stored value that CSng cannot convert.
        Try
            ' A missing key is not an error; the caller's current value comes back unchanged.
            If Not Hsh.ContainsKey(Key) Then Return Orig
            ' CSng accepts numeric values and numeric strings. For example, a stored "12.5" gives
            ' 12.5 under a culture that uses '.' as its decimal separator. A stored Nothing
            ' converts to 0, not to Orig.
            Return CSng(Hsh.Item(Key))
        Catch ex As Exception
            ' A value such as "abc" raises an InvalidCastException here and yields Orig, exactly
            ' as a missing key does.
            Return Orig
        End Try
    End Function


End Class
