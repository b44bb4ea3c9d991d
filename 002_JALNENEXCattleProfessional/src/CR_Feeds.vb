''' <summary>
''' This is one report row built from a clsFeed. Identity, price and availability are always filled.
''' The nutrient, additive, toxin and digestion values are either copied or replaced by the -999
''' placeholder, depending on the PwdProtected flag passed to the constructor.
''' </summary>
Public Class CR_Feeds
    ''' <summary>
    ''' Fd must not be Nothing, because the first member read inside the With block would throw a
    ''' NullReferenceException. Every value is copied once, here. The properties are Single,
    ''' Boolean, Date or String, so later edits to Fd do not show up in this row.
    ''' </summary>
    Public Sub New(ByVal Fd As JALNENEX.Cattle_Class_Library.clsFeed, ByVal PwdProtected As Boolean)
        ' Everything assigned before the If is copied whether or not the feed is protected. That
        ' covers name, source, IDs, dates, price, purchase and availability flags, density, data
        ' source and notes.
        With Fd
            ' Inside the With block a leading dot reads from Fd and a bare name writes this row's
            ' own property. Dropping the dot, as in Name = Name, still compiles but copies the
            ' row's default onto itself, so the value stays Nothing for a String, 0 for a Single
            ' or False for a Boolean.
            Name = .Name
            Source = .Source
            ' SourceID and Mill_ID are copied without trimming or validation. An empty or Nothing
            ' value on the feed stays empty or Nothing on the row, and nothing here uses them to
            ' look anything up.
            SourceID = .SourceID
            Mill_ID = .Mill_ID
            ' FeedType is copied but never tested, so every feed type goes through the same
            ' PwdProtected split below, and the kept and hidden sets do not vary by type.
            FeedType = .FeedType
            ' Password is copied on both branches and is never compared with anything in this
            ' class. Which values are hidden depends only on the PwdProtected argument.
            Password = .Password
            ' Locked is copied as a plain flag and does not affect this constructor. A feed with
            ' Locked True passed with PwdProtected False still has every analysis value copied,
            ' and the reverse combination hides them.
            Locked = .Locked
            ' LastUpdateDate and LastEditedBy are copied unchanged. Building a report row never
            ' touches them on Fd, because the constructor only reads from the feed.
            LastUpdateDate = .LastUpdateDate
            LastEditedBy = .LastEditedBy
            WorkingPrice = .WorkingPrice
            ' Price_LastUpdateDate is a separate Date from LastUpdateDate, and the row keeps both
            ' as given. No check ties the price date to the record date, so either may be the
            ' later one.
            Price_LastUpdateDate = .Price_LastUpdateDate
            ' Purchased, OnFarm and Available are independent Booleans with no combination
            ' enforced here. Any mix on the feed, for example Available False with OnFarm True,
            ' passes through to the report unchanged.
            Purchased = .Purchased
            OnFarm = .OnFarm
            Available = .Available
            ' Density is a Single copied as stored, with no unit or range check.
            Density = .Density
            FeedDataSource = .FeedDataSource
            ' Notes is free text copied in full on both branches, so whatever the feed holds in it
            ' appears on a protected row next to the -999 placeholders.
            Notes = .Notes
            ' Every property set in this branch must also be set in the Else branch below. A
            ' property left out of the protected branch keeps the Single default of 0, which reads
            ' as a real zero in the report instead of as hidden.
            If Not PwdProtected Then
                ' The assignments in both branches follow the order of the property declarations
                ' further down, which lets the three lists be compared side by side when a
                ' property is added. The order has no effect on the result, since each line reads
                ' only from Fd and none reads a property of this row.
                DM = .DM
                Conc = .Conc
                Forage = .Forage
                CP = .CP
                SP = .SP
                NPN = .NPN
                ADIP = .ADIP
                NDIP = .NDIP
                NFC = .NFC
                Acetic = .Acetic
                Propionic = .Propionic
                Butyric = .Butyric
                Lactic = .Lactic
                OtherOas = .OtherOas
                Sugar = .Sugar
                Starch = .Starch
                SolFiber = .SolFiber
                ADF = .ADF
                NDF = .NDF
                peNDF = .peNDF
                Lignin = .Lignin
                Ash = .Ash
                L1_RUP_1X = .L1_RUP_1X
                Met = .Met
                Lys = .Lys
                Arg = .Arg
                Thr = .Thr
                Leu = .Leu
                Ile = .Ile
                Val = .Val
                His = .His
                Phe = .Phe
                Trp = .Trp
                ' Leucine, Isoleucine and Valine are separate properties from Leu, Ile and Val,
                ' and each is copied from its own member on Fd. Filling one set never fills the
                ' other, and both sets are hidden on a protected row.
                Leucine = .Leucine
                Isoleucine = .Isoleucine
                Valine = .Valine
                EE = .EE
                TFA_EE = .TFA_EE
                TFA_DM = .TFA_DM
                Glycerol = .Glycerol
                Pigment = .Pigment
                C12_0 = .C12_0
                C14_0 = .C14_0
                C16_0 = .C16_0
                C16_1 = .C16_1
                C18_0 = .C18_0
                C18_1_Trans = .C18_1_Trans
                C18_1_Cis = .C18_1_Cis
                C18_2 = .C18_2
                C18_3 = .C18_3
                C18_4 = .C18_4
                OtherLipid = .OtherLipid
                Ca = .Ca
                P = .P
                Mg = .Mg
                K = .K
                S = .S
                Na = .Na
                Cl = .Cl
                Fe = .Fe
                Zn = .Zn
                Cu = .Cu
                Mn = .Mn
                Se = .Se
                Co = .Co
                I = .I
                VitA = .VitA
                VitD = .VitD
                VitE = .VitE
                ' The kd block, the _ID block and the BioAvail block further down are copied
                ' member for member here. On a protected row all of their members become -999, and
                ' none is kept the way DM and CP are.
                CHO_A1_kd = .CHO_A1_kd
                CHO_A2_kd = .CHO_A2_kd
                CHO_A3_kd = .CHO_A3_kd
                CHO_A4_kd = .CHO_A4_kd
                CHO_B1_kd = .CHO_B1_kd
                CHO_B2_kd = .CHO_B2_kd
                CHO_B3_kd = .CHO_B3_kd
                CHO_C_kd = .CHO_C_kd
                Prot_A_kd = .Prot_A_kd
                Prot_B1_kd = .Prot_B1_kd
                Prot_B2_kd = .Prot_B2_kd
                Prot_B3_kd = .Prot_B3_kd
                Prot_C_kd = .Prot_C_kd
                LipolysisRate = .LipolysisRate
                AdjFactor = .AdjFactor
                ' The _ID values are declared As Single like the other analysis values. They
                ' therefore take the -999 placeholder on protected rows instead of staying visible
                ' like SourceID and Mill_ID.
                CHO_A1_ID = .CHO_A1_ID
                CHO_A2_ID = .CHO_A2_ID
                CHO_A3_ID = .CHO_A3_ID
                CHO_A4_ID = .CHO_A4_ID
                CHO_B1_ID = .CHO_B1_ID
                CHO_B2_ID = .CHO_B2_ID
                CHO_B3_ID = .CHO_B3_ID
                CHO_C_ID = .CHO_C_ID
                Prot_A_ID = .Prot_A_ID
                Prot_B1_ID = .Prot_B1_ID
                Prot_B2_ID = .Prot_B2_ID
                Prot_B3_ID = .Prot_B3_ID
                Prot_C_ID = .Prot_C_ID
                Fat_ID = .Fat_ID
                Ash_ID = .Ash_ID
                C12_0_ID = .C12_0_ID
                C14_0_ID = .C14_0_ID
                C16_0_ID = .C16_0_ID
                C16_1_ID = .C16_1_ID
                C18_0_ID = .C18_0_ID
                C18_1_Trans_ID = .C18_1_Trans_ID
                C18_1_Cis_ID = .C18_1_Cis_ID
                C18_2_ID = .C18_2_ID
                C18_3_ID = .C18_3_ID
                C18_4_ID = .C18_4_ID
                OtherLipid_ID = .OtherLipid_ID
                NEl_3X = .NEl_3X
                Ca_BioAvail = .Ca_BioAvail
                P_BioAvail = .P_BioAvail
                Mg_BioAvail = .Mg_BioAvail
                K_BioAvail = .K_BioAvail
                S_BioAvail = .S_BioAvail
                Na_BioAvail = .Na_BioAvail
                Cl_BioAvail = .Cl_BioAvail
                Fe_BioAvail = .Fe_BioAvail
                Zn_BioAvail = .Zn_BioAvail
                Cu_BioAvail = .Cu_BioAvail
                Mn_BioAvail = .Mn_BioAvail
                Se_BioAvail = .Se_BioAvail
                Co_BioAvail = .Co_BioAvail
                I_BioAvail = .I_BioAvail
                VitA_BioAvail = .VitA_BioAvail
                VitD_BioAvail = .VitD_BioAvail
                VitE_BioAvail = .VitE_BioAvail
                ' From Monensin through Molybdenum each value is a plain Single copy. The
                ' constructor does no unit conversion, rounding or arithmetic on any value it
                ' copies.
                Monensin = .Monensin
                Lasalocid = .Lasalocid
                Decoquinate = .Decoquinate
                Yeast = .Yeast
                Beta_Agonist = .Beta_Agonist
                Virginiamycin = .Virginiamycin
                Aureomycin = .Aureomycin
                Chlortetracycline = .Chlortetracycline
                Oxytetracycline = .Oxytetracycline
                Salinomycin = .Salinomycin
                Zinc_Bacitracin = .Zinc_Bacitracin
                Niacin = .Niacin
                Biotin = .Biotin
                Choline = .Choline
                Chromium = .Chromium
                Org_Chromium = .Org_Chromium
                Org_Zinc = .Org_Zinc
                Org_Copper = .Org_Copper
                Org_Manganese = .Org_Manganese
                Org_Selenium = .Org_Selenium
                Org_Cobalt = .Org_Cobalt
                Enzymes = .Enzymes
                Toxin_Binders = .Toxin_Binders
                Flavor = .Flavor
                ' Inputted_DCAD1, Inputted_DCAD2, Inputted_RUP and the Inputted_NEg, Inputted_NEm
                ' and Inputted_TDN values are copied as stored on the feed. This row does not
                ' recompute them from CP, NDF or any other member.
                Inputted_DCAD1 = .Inputted_DCAD1
                Inputted_DCAD2 = .Inputted_DCAD2
                Inputted_RUP = .Inputted_RUP
                Urea = .Urea
                Vegetable_Fat = .Vegetable_Fat
                Animal_Protein = .Animal_Protein
                Inputted_NEg = .Inputted_NEg
                Inputted_NEm = .Inputted_NEm
                Inputted_TDN = .Inputted_TDN
                Salt = .Salt
                Organic_Fe = .Organic_Fe
                Carotene = .Carotene
                Beta_Carotene = .Beta_Carotene
                Thiamine = .Thiamine
                Amprolium = .Amprolium
                Bambermycin = .Bambermycin
                Fenbendazole = .Fenbendazole
                MGA = .MGA
                Neomycin_Base = .Neomycin_Base
                Rabon = .Rabon
                Rumatel = .Rumatel
                Tylosin = .Tylosin
                Tilmicosin = .Tilmicosin
                EDDI = .EDDI
                Altosid = .Altosid
                Clarifly = .Clarifly
                Zilpaterol = .Zilpaterol
                Natural_Vit_E = .Natural_Vit_E
                TSI = .TSI
                Gosypol = .Gosypol
                DHA = .DHA
                EPA = .EPA
                DPA = .DPA
                Molybdenum = .Molybdenum
                ' The block from Aflatoxin_B1 to Citrinin is copied in full here and hidden in
                ' full on protected rows. A protected row therefore shows none of these values,
                ' even when the feed records a high one.
                Aflatoxin_B1 = .Aflatoxin_B1
                Aflatoxin_B2 = .Aflatoxin_B2
                Aflatoxin_G1 = .Aflatoxin_G1
                Aflatoxin_G2 = .Aflatoxin_G2
                Vomitoxin = .Vomitoxin
                DON_3_Acetyl = .DON_3_Acetyl
                DON_15_Acetyl = .DON_15_Acetyl
                Zearalenone = .Zearalenone
                Ochratoxin = .Ochratoxin
                T2 = .T2
                Fumonisin_B1 = .Fumonisin_B1
                Fumonisin_B2 = .Fumonisin_B2
                Fumonisin_B3 = .Fumonisin_B3
                Mold = .Mold
                Ergot = .Ergot
                Slaframine = .Slaframine
                Patulin = .Patulin
                Citrinin = .Citrinin
                P_Avail = .P_Avail
                uNDF = .uNDF
                dNDF_x = .dNDF_x
                dStarch2 = .dStarch2
                dStarch7 = .dStarch7
                ' dNDF_In_Vitro_Hours is copied like any other Single. The dNDF_12HR to dNDF_240HR
                ' and uNDF_12HR to uNDF_240HR series below each keep their own value, and the row
                ' does not interpolate or derive one from another.
                dNDF_In_Vitro_Hours = .dNDF_In_Vitro_Hours
                uNDF_For_CHO_C = .uNDF_For_CHO_C
                dNDF_12HR = .dNDF_12HR
                dNDF_30HR = .dNDF_30HR
                dNDF_72HR = .dNDF_72HR
                dNDF_120HR = .dNDF_120HR
                dNDF_240HR = .dNDF_240HR
                uNDF_12HR = .uNDF_12HR
                uNDF_30HR = .uNDF_30HR
                uNDF_72HR = .uNDF_72HR
                uNDF_120HR = .uNDF_120HR
                uNDF_240HR = .uNDF_240HR
                ' Use_UN_Ross is copied here with the feed's real value. In the protected branch
                ' it is forced to True, so a caller that needs the feed's own setting has to build
                ' the row with PwdProtected False.
                Use_UN_Ross = .Use_UN_Ross
                RUN_Ross = .RUN_Ross
                ' IUN_Ross is the last analysis value copied. When this branch ends, every
                ' property declared below Notes has been set from Fd.
                IUN_Ross = .IUN_Ross
            Else
                ' In the protected branch DM, CP, NDF, Ash and EE are still copied from the feed,
                ' so a protected row keeps these basic values while most of the analysis shows
                ' -999.
                DM = .DM
                ' -999.0! is the hidden-value placeholder; the ! suffix makes it a Single literal,
                ' so it matches the property type without conversion. Any code that sums, averages
                ' or scales these fields has to skip -999 first. For example, averaging 12.5 with
                ' a hidden 0-style entry of -999 gives -493.25 rather than 12.5.
                Conc = -999.0!
                ' Conc and Forage are both hidden, so on a protected row neither column carries
                ' the feed's own value, while FeedType, copied above the If, is still available.
                ' Because -999 is a whole number well inside Single precision, an equality test
                ' such as Forage = -999.0! matches exactly and needs no tolerance.
                Forage = -999.0!
                ' CP is kept while SP, NPN, ADIP and NDIP below are hidden, so a ratio built from
                ' them mixes a real value with the placeholder. An SP of -999 over a CP of 20
                ' gives -49.95, a plausible-looking negative rather than an obvious gap.
                CP = .CP
                SP = -999.0!
                NPN = -999.0!
                ADIP = -999.0!
                NDIP = -999.0!
                NFC = -999.0!
                Acetic = -999.0!
                Propionic = -999.0!
                Butyric = -999.0!
                Lactic = -999.0!
                OtherOas = -999.0!
                Sugar = -999.0!
                Starch = -999.0!
                SolFiber = -999.0!
                ADF = -999.0!
                ' NDF is kept but ADF, peNDF, Lignin and the uNDF and dNDF values are hidden. A
                ' difference such as NDF minus ADF on a protected row with NDF at 40 gives 40 -
                ' (-999) = 1039.
                NDF = .NDF
                peNDF = -999.0!
                Lignin = -999.0!
                ' Ash is kept here while Ash_ID further down is hidden, so a protected row can
                ' show an Ash value with -999 beside it in the Ash_ID column.
                Ash = .Ash
                L1_RUP_1X = -999.0!
                Met = -999.0!
                Lys = -999.0!
                Arg = -999.0!
                Thr = -999.0!
                Leu = -999.0!
                Ile = -999.0!
                Val = -999.0!
                His = -999.0!
                Phe = -999.0!
                Trp = -999.0!
                Leucine = -999.0!
                Isoleucine = -999.0!
                Valine = -999.0!
                ' EE is kept, but TFA_EE, TFA_DM, Glycerol, Pigment and every column from C12_0 to
                ' OtherLipid are hidden, as are the matching _ID values.
                EE = .EE
                TFA_EE = -999.0!
                TFA_DM = -999.0!
                Glycerol = -999.0!
                Pigment = -999.0!
                C12_0 = -999.0!
                C14_0 = -999.0!
                C16_0 = -999.0!
                C16_1 = -999.0!
                C18_0 = -999.0!
                C18_1_Trans = -999.0!
                C18_1_Cis = -999.0!
                C18_2 = -999.0!
                C18_3 = -999.0!
                C18_4 = -999.0!
                OtherLipid = -999.0!
                ' From Ca through VitE no value is kept, and the BioAvail values with the same
                ' prefixes further down are hidden as well.
                Ca = -999.0!
                P = -999.0!
                Mg = -999.0!
                K = -999.0!
                S = -999.0!
                Na = -999.0!
                Cl = -999.0!
                Fe = -999.0!
                Zn = -999.0!
                Cu = -999.0!
                Mn = -999.0!
                Se = -999.0!
                Co = -999.0!
                I = -999.0!
                VitA = -999.0!
                VitD = -999.0!
                VitE = -999.0!
                CHO_A1_kd = -999.0!
                CHO_A2_kd = -999.0!
                CHO_A3_kd = -999.0!
                CHO_A4_kd = -999.0!
                CHO_B1_kd = -999.0!
                CHO_B2_kd = -999.0!
                CHO_B3_kd = -999.0!
                CHO_C_kd = -999.0!
                Prot_A_kd = -999.0!
                Prot_B1_kd = -999.0!
                Prot_B2_kd = -999.0!
                Prot_B3_kd = -999.0!
                Prot_C_kd = -999.0!
                LipolysisRate = -999.0!
                AdjFactor = -999.0!
                CHO_A1_ID = -999.0!
                CHO_A2_ID = -999.0!
                CHO_A3_ID = -999.0!
                CHO_A4_ID = -999.0!
                CHO_B1_ID = -999.0!
                CHO_B2_ID = -999.0!
                CHO_B3_ID = -999.0!
                CHO_C_ID = -999.0!
                Prot_A_ID = -999.0!
                Prot_B1_ID = -999.0!
                Prot_B2_ID = -999.0!
                Prot_B3_ID = -999.0!
                Prot_C_ID = -999.0!
                Fat_ID = -999.0!
                Ash_ID = -999.0!
                C12_0_ID = -999.0!
                C14_0_ID = -999.0!
                C16_0_ID = -999.0!
                C16_1_ID = -999.0!
                C18_0_ID = -999.0!
                C18_1_Trans_ID = -999.0!
                C18_1_Cis_ID = -999.0!
                C18_2_ID = -999.0!
                C18_3_ID = -999.0!
                C18_4_ID = -999.0!
                OtherLipid_ID = -999.0!
                ' NEl_3X is hidden, and so are Inputted_NEg, Inputted_NEm and Inputted_TDN below,
                ' so none of these columns carries a real number on a protected row.
                NEl_3X = -999.0!
                Ca_BioAvail = -999.0!
                P_BioAvail = -999.0!
                Mg_BioAvail = -999.0!
                K_BioAvail = -999.0!
                S_BioAvail = -999.0!
                Na_BioAvail = -999.0!
                Cl_BioAvail = -999.0!
                Fe_BioAvail = -999.0!
                Zn_BioAvail = -999.0!
                Cu_BioAvail = -999.0!
                Mn_BioAvail = -999.0!
                Se_BioAvail = -999.0!
                Co_BioAvail = -999.0!
                I_BioAvail = -999.0!
                VitA_BioAvail = -999.0!
                VitD_BioAvail = -999.0!
                VitE_BioAvail = -999.0!
                Monensin = -999.0!
                Lasalocid = -999.0!
                Decoquinate = -999.0!
                Yeast = -999.0!
                Beta_Agonist = -999.0!
                Virginiamycin = -999.0!
                Aureomycin = -999.0!
                Chlortetracycline = -999.0!
                Oxytetracycline = -999.0!
                Salinomycin = -999.0!
                Zinc_Bacitracin = -999.0!
                Niacin = -999.0!
                Biotin = -999.0!
                Choline = -999.0!
                Chromium = -999.0!
                Org_Chromium = -999.0!
                Org_Zinc = -999.0!
                Org_Copper = -999.0!
                Org_Manganese = -999.0!
                Org_Selenium = -999.0!
                Org_Cobalt = -999.0!
                Enzymes = -999.0!
                Toxin_Binders = -999.0!
                Flavor = -999.0!
                Inputted_DCAD1 = -999.0!
                Inputted_DCAD2 = -999.0!
                Inputted_RUP = -999.0!
                Urea = -999.0!
                Vegetable_Fat = -999.0!
                Animal_Protein = -999.0!
                Inputted_NEg = -999.0!
                Inputted_NEm = -999.0!
                Inputted_TDN = -999.0!
                Salt = -999.0!
                Organic_Fe = -999.0!
                Carotene = -999.0!
                Beta_Carotene = -999.0!
                Thiamine = -999.0!
                Amprolium = -999.0!
                Bambermycin = -999.0!
                Fenbendazole = -999.0!
                MGA = -999.0!
                Neomycin_Base = -999.0!
                Rabon = -999.0!
                Rumatel = -999.0!
                Tylosin = -999.0!
                Tilmicosin = -999.0!
                EDDI = -999.0!
                Altosid = -999.0!
                Clarifly = -999.0!
                Zilpaterol = -999.0!
                Natural_Vit_E = -999.0!
                TSI = -999.0!
                Gosypol = -999.0!
                DHA = -999.0!
                EPA = -999.0!
                DPA = -999.0!
                Molybdenum = -999.0!
                Aflatoxin_B1 = -999.0!
                Aflatoxin_B2 = -999.0!
                Aflatoxin_G1 = -999.0!
                Aflatoxin_G2 = -999.0!
                Vomitoxin = -999.0!
                DON_3_Acetyl = -999.0!
                DON_15_Acetyl = -999.0!
                Zearalenone = -999.0!
                Ochratoxin = -999.0!
                T2 = -999.0!
                Fumonisin_B1 = -999.0!
                Fumonisin_B2 = -999.0!
                Fumonisin_B3 = -999.0!
                Mold = -999.0!
                Ergot = -999.0!
                Slaframine = -999.0!
                Patulin = -999.0!
                Citrinin = -999.0!
                P_Avail = -999.0!
                uNDF = -999.0!
                dNDF_x = -999.0!
                dStarch2 = -999.0!
                dStarch7 = -999.0!
                ' dNDF_In_Vitro_Hours is hidden together with the dNDF and uNDF hour series. A
                ' protected row therefore gives no hour value that could be matched against the
                ' hidden series.
                dNDF_In_Vitro_Hours = -999.0!
                ' A Boolean cannot hold the -999 placeholder, so this flag is forced to True on
                ' every protected row whatever the source feed holds. A True here on a protected
                ' row says nothing about the feed itself.
                uNDF_For_CHO_C = True
                ' A Boolean added to this branch but left unset would default to False, unlike the
                ' two flags forced to True here. Each new flag needs an explicit value in both
                ' branches.
                dNDF_12HR = -999.0!
                dNDF_30HR = -999.0!
                dNDF_72HR = -999.0!
                dNDF_120HR = -999.0!
                dNDF_240HR = -999.0!
                uNDF_12HR = -999.0!
                uNDF_30HR = -999.0!
                uNDF_72HR = -999.0!
                uNDF_120HR = -999.0!
                uNDF_240HR = -999.0!
                ' This is forced to True for the same reason as uNDF_For_CHO_C, so on protected
                ' rows it does not reflect the feed's own setting.
                Use_UN_Ross = True
                RUN_Ross = -999.0!
                IUN_Ross = -999.0!
            End If
        End With
    End Sub
    ''' <summary>
    ''' These identity, price and availability properties are filled the same way for protected and
    ''' unprotected feeds.
    ''' </summary>
    Public Property Name As String
    ''' <summary>
    ''' Name and the other String properties stay Nothing when the feed's value is Nothing, since
    ''' the constructor substitutes nothing.
    ''' </summary>
    Public Property Source As String
    Public Property SourceID As String
    Public Property Mill_ID As String
    Public Property FeedType As String
    Public Property Password As String
    ''' <summary>
    ''' No member of this class reads Locked after it is set.
    ''' </summary>
    Public Property Locked As Boolean
    Public Property LastUpdateDate As Date
    Public Property LastEditedBy As String
    ''' <summary>
    ''' The price is copied even for protected feeds, so cost columns in the report stay usable when
    ''' the analysis is hidden.
    ''' </summary>
    Public Property WorkingPrice As Single
    Public Property Price_LastUpdateDate As Date
    Public Property Purchased As Boolean
    Public Property OnFarm As Boolean
    Public Property Available As Boolean
    Public Property Density As Single
    Public Property FeedDataSource As String
    Public Property Notes As String

    ''' <summary>
    ''' From here on the analysis values follow the PwdProtected rule. A value of -999 means hidden,
    ''' not measured as negative. Callers that format or chart these values should test for -999
    ''' before using them.
    ''' </summary>
    Public Property DM As Single
    Public Property Conc As Single
    Public Property Forage As Single
    Public Property CP As Single
    Public Property SP As Single
    Public Property NPN As Single
    Public Property ADIP As Single
    Public Property NDIP As Single
    Public Property NFC As Single
    Public Property Acetic As Single
    Public Property Propionic As Single
    Public Property Butyric As Single
    Public Property Lactic As Single
    Public Property OtherOas As Single
    Public Property Sugar As Single
    Public Property Starch As Single
    Public Property SolFiber As Single
    Public Property ADF As Single
    Public Property NDF As Single
    Public Property peNDF As Single
    Public Property Lignin As Single
    Public Property Ash As Single
    Public Property L1_RUP_1X As Single
    Public Property Met As Single
    Public Property Lys As Single
    Public Property Arg As Single
    Public Property Thr As Single
    Public Property Leu As Single
    Public Property Ile As Single
    Public Property Val As Single
    Public Property His As Single
    Public Property Phe As Single
    Public Property Trp As Single
    Public Property Leucine As Single
    Public Property Isoleucine As Single
    Public Property Valine As Single
    Public Property EE As Single
    Public Property TFA_EE As Single
    Public Property TFA_DM As Single
    Public Property Glycerol As Single
    Public Property Pigment As Single
    Public Property C12_0 As Single
    Public Property C14_0 As Single
    Public Property C16_0 As Single
    Public Property C16_1 As Single
    Public Property C18_0 As Single
    Public Property C18_1_Trans As Single
    Public Property C18_1_Cis As Single
    Public Property C18_2 As Single
    Public Property C18_3 As Single
    Public Property C18_4 As Single
    Public Property OtherLipid As Single
    Public Property Ca As Single
    Public Property P As Single
    Public Property Mg As Single
    Public Property K As Single
    Public Property S As Single
    Public Property Na As Single
    Public Property Cl As Single
    Public Property Fe As Single
    Public Property Zn As Single
    Public Property Cu As Single
    Public Property Mn As Single
    Public Property Se As Single
    Public Property Co As Single
    Public Property I As Single
    Public Property VitA As Single
    Public Property VitD As Single
    Public Property VitE As Single
    ''' <summary>
    ''' The kd properties hold whatever the feed held, and this class enforces no range. A zero,
    ''' negative or very large rate is stored as given, and only -999 has a meaning of its own.
    ''' </summary>
    Public Property CHO_A1_kd As Single
    Public Property CHO_A2_kd As Single
    Public Property CHO_A3_kd As Single
    Public Property CHO_A4_kd As Single
    Public Property CHO_B1_kd As Single
    Public Property CHO_B2_kd As Single
    Public Property CHO_B3_kd As Single
    Public Property CHO_C_kd As Single
    Public Property Prot_A_kd As Single
    Public Property Prot_B1_kd As Single
    Public Property Prot_B2_kd As Single
    Public Property Prot_B3_kd As Single
    Public Property Prot_C_kd As Single
    Public Property LipolysisRate As Single
    Public Property AdjFactor As Single
    ''' <summary>
    ''' The _ID properties are set independently of the kd properties with matching names. This
    ''' class does not check that a kd and its _ID agree or are both present.
    ''' </summary>
    Public Property CHO_A1_ID As Single
    Public Property CHO_A2_ID As Single
    Public Property CHO_A3_ID As Single
    Public Property CHO_A4_ID As Single
    Public Property CHO_B1_ID As Single
    Public Property CHO_B2_ID As Single
    Public Property CHO_B3_ID As Single
    Public Property CHO_C_ID As Single
    Public Property Prot_A_ID As Single
    Public Property Prot_B1_ID As Single
    Public Property Prot_B2_ID As Single
    Public Property Prot_B3_ID As Single
    Public Property Prot_C_ID As Single
    Public Property Fat_ID As Single
    Public Property Ash_ID As Single
    Public Property C12_0_ID As Single
    Public Property C14_0_ID As Single
    Public Property C16_0_ID As Single
    Public Property C16_1_ID As Single
    Public Property C18_0_ID As Single
    Public Property C18_1_Trans_ID As Single
    Public Property C18_1_Cis_ID As Single
    Public Property C18_2_ID As Single
    Public Property C18_3_ID As Single
    Public Property C18_4_ID As Single
    Public Property OtherLipid_ID As Single
    Public Property NEl_3X As Single
    ''' <summary>
    ''' BioAvail values are stored as given, with no range check. A caller that multiplies one by
    ''' its matching value, such as Ca times Ca_BioAvail, gets two placeholders multiplied on a
    ''' protected row: -999 times -999 = 998001, a large positive number.
    ''' </summary>
    Public Property Ca_BioAvail As Single
    Public Property P_BioAvail As Single
    Public Property Mg_BioAvail As Single
    Public Property K_BioAvail As Single
    Public Property S_BioAvail As Single
    Public Property Na_BioAvail As Single
    Public Property Cl_BioAvail As Single
    Public Property Fe_BioAvail As Single
    Public Property Zn_BioAvail As Single
    Public Property Cu_BioAvail As Single
    Public Property Mn_BioAvail As Single
    Public Property Se_BioAvail As Single
    Public Property Co_BioAvail As Single
    Public Property I_BioAvail As Single
    Public Property VitA_BioAvail As Single
    Public Property VitD_BioAvail As Single
    Public Property VitE_BioAvail As Single
    Public Property Monensin As Single
    Public Property Lasalocid As Single
    Public Property Decoquinate As Single
    Public Property Yeast As Single
    Public Property Beta_Agonist As Single
    Public Property Virginiamycin As Single
    Public Property Aureomycin As Single
    Public Property Chlortetracycline As Single
    Public Property Oxytetracycline As Single
    Public Property Salinomycin As Single
    Public Property Zinc_Bacitracin As Single
    Public Property Niacin As Single
    Public Property Biotin As Single
    Public Property Choline As Single
    Public Property Chromium As Single
    Public Property Org_Chromium As Single
    Public Property Org_Zinc As Single
    Public Property Org_Copper As Single
    Public Property Org_Manganese As Single
    Public Property Org_Selenium As Single
    Public Property Org_Cobalt As Single
    Public Property Enzymes As Single
    Public Property Toxin_Binders As Single
    Public Property Flavor As Single
    ''' <summary>
    ''' Inputted_DCAD1 and Inputted_DCAD2 are two separate stored values, and the class does not
    ''' compare them or prefer one.
    ''' </summary>
    Public Property Inputted_DCAD1 As Single
    Public Property Inputted_DCAD2 As Single
    Public Property Inputted_RUP As Single
    Public Property Urea As Single
    Public Property Vegetable_Fat As Single
    Public Property Animal_Protein As Single
    Public Property Inputted_NEg As Single
    Public Property Inputted_NEm As Single
    Public Property Inputted_TDN As Single
    Public Property Salt As Single
    Public Property Organic_Fe As Single
    Public Property Carotene As Single
    Public Property Beta_Carotene As Single
    Public Property Thiamine As Single
    Public Property Amprolium As Single
    Public Property Bambermycin As Single
    Public Property Fenbendazole As Single
    Public Property MGA As Single
    Public Property Neomycin_Base As Single
    Public Property Rabon As Single
    Public Property Rumatel As Single
    Public Property Tylosin As Single
    Public Property Tilmicosin As Single
    Public Property EDDI As Single
    Public Property Altosid As Single
    Public Property Clarifly As Single
    Public Property Zilpaterol As Single
    Public Property Natural_Vit_E As Single
    Public Property TSI As Single
    Public Property Gosypol As Single
    Public Property DHA As Single
    Public Property EPA As Single
    Public Property DPA As Single
    Public Property Molybdenum As Single
    ''' <summary>
    ''' These values are stored as given. The class applies no threshold and raises no flag, however
    ''' high a value is.
    ''' </summary>
    Public Property Aflatoxin_B1 As Single
    Public Property Aflatoxin_B2 As Single
    Public Property Aflatoxin_G1 As Single
    Public Property Aflatoxin_G2 As Single
    Public Property Vomitoxin As Single
    Public Property DON_3_Acetyl As Single
    Public Property DON_15_Acetyl As Single
    Public Property Zearalenone As Single
    Public Property Ochratoxin As Single
    Public Property T2 As Single
    Public Property Fumonisin_B1 As Single
    Public Property Fumonisin_B2 As Single
    Public Property Fumonisin_B3 As Single
    Public Property Mold As Single
    Public Property Ergot As Single
    Public Property Slaframine As Single
    Public Property Patulin As Single
    Public Property Citrinin As Single
    Public Property P_Avail As Single
    ''' <summary>
    ''' uNDF is a Single, distinct from the Boolean uNDF_For_CHO_C and from the uNDF_12HR to
    ''' uNDF_240HR series. Each is set by its own line in both constructor branches.
    ''' </summary>
    Public Property uNDF As Single
    Public Property dNDF_x As Single
    Public Property dStarch2 As Single
    Public Property dStarch7 As Single
    Public Property dNDF_In_Vitro_Hours As Single
    ''' <summary>
    ''' This is one of the two Boolean flags in the analysis block. It is copied when the feed is
    ''' unprotected and forced to True when it is protected.
    ''' </summary>
    Public Property uNDF_For_CHO_C As Boolean
    ''' <summary>
    ''' The five dNDF hour values and the five uNDF hour values are stored side by side. The class
    ''' does not require dNDF plus uNDF to add up to anything for the same hour.
    ''' </summary>
    Public Property dNDF_12HR As Single
    Public Property dNDF_30HR As Single
    Public Property dNDF_72HR As Single
    Public Property dNDF_120HR As Single
    Public Property dNDF_240HR As Single
    Public Property uNDF_12HR As Single
    Public Property uNDF_30HR As Single
    Public Property uNDF_72HR As Single
    Public Property uNDF_120HR As Single
    Public Property uNDF_240HR As Single
    ''' <summary>
    ''' This is the other Boolean flag in the analysis block. It is copied when the feed is
    ''' unprotected and forced to True when it is protected.
    ''' </summary>
    Public Property Use_UN_Ross As Boolean
    ''' <summary>
    ''' On protected rows this property and the property after it both hold -999. The two are hidden
    ''' or shown together.
    ''' </summary>
    Public Property RUN_Ross As Single
    ''' <summary>
    ''' IUN_Ross, like RUN_Ross, has no link to Use_UN_Ross in this class. The flag is not consulted
    ''' when either value is set or read.
    ''' </summary>
    Public Property IUN_Ross As Single
End Class
