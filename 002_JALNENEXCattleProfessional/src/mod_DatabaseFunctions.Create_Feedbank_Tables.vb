' Builds the table layout of a feed bank inside an existing Jet database file, and provides two
' helpers that delete or move feed bank files by name. Create_Feedbank_Tables opens one OLE DB
' connection and runs nine CREATE TABLE statements in a fixed order through a single reused
' command. It then inserts the one properties row that stamps the file with the current format
' version, the creator and the company. Four Feeds tables identify a feed by FeedName, Source,
' SourceID and Mill_ID, and four CompositeFeeds tables reuse those layouts with a second,
' ingredient identity added. The create routine needs the file to exist already and to contain
' none of these tables. The delete and move helpers both work inside Feedbanks_Folder_Path and
' share the .jalnenex_feedbank naming rule.
Imports System.Data.SqlClient
Imports System.IO
Imports FarPoint.Win.Spread
Imports System.Math
Imports System.Text
Imports System.Windows.Forms.DataGridViewRow
Imports JALNENEX.Cattle.Professional.mod_Enumerations
Imports JALNENEX.Cattle.Professional.clsPaths_and_Specs

Partial Module mod_DatabaseFunctions
#Region "----------FEEDS FOR DATABASE UPLOAD/DOWNLOAD AND FEEDBANK SETUP-------------------------"
    '   Besides creating Feedbank files, Version 15 of the Feedbank format adds to and modifies the CompositeFeeds & Feeds tables.
    '   Those are the only properties (project components) that are affected by changes in the Feedbank format.
    '   Changes to the format:
    '       - New fields were added, all for the purpose of keeping track of information in the Feed Database 
    '           that's associated with a feed.  In other words, these fields should have no effect on any feed 
    '           properties or calculations.
    '       - These fields are:
    '           TAG_ID (used to track specific feedstuffs)
    '           Alt_ID_1, Alt_ID_2, Alt_ID_3, Alt_ID_4 (alternate IDs to track feedstuffs)
    '           Product_Type (classification of feed)
    '           Notes
    '           Lab
    '           LabSampleID
    '           LabSubmissionDate


Public Sub Create_Feedbank_Tables(FeedbankPathName As String)
    ' Only a file that already exists is filled. The sub never creates the database file itself,
    ' so for a missing path it returns at once with no message and no exception. Callers must
    ' create the empty database first and cannot tell from this sub whether any tables were made.
    If System.IO.File.Exists(FeedbankPathName) = True Then
        ' Feedbanks_PWD must match the database password of the existing file, or the open below
        ' fails and the error is passed to the caller.
        Dim _ConnectionString As String = DB_Provider & "Data Source=" & FeedbankPathName & "; Jet OLEDB:Database Password=" & Feedbanks_PWD
        ' DB_Provider is placed directly in front of "Data Source=", so it must hold the whole
        ' provider clause, including its closing semicolon. The connection is only built here; it
        ' is opened in the Try block further down.
        Dim connect As New OleDb.OleDbConnection(_ConnectionString)
        ' One command object serves every statement below. Each step replaces only CommandText,
        ' and the connection is attached to it once inside the With block.
        Dim cmd As New OleDb.OleDbCommand
        ' No table in this sub declares a key, an index or NOT NULL. The database therefore
        ' accepts duplicate or blank identity values, and any uniqueness must be kept by the code
        ' that writes rows. This table gets no rows from the DDL; it receives exactly one row from
        ' the INSERT at the end of the sub.
        Dim strFeedbankProperties As String = "CREATE TABLE Feedbank_Properties(" &
                                          "Feedbank_Version INTEGER, " &
                                            "Created_By STRING, " &
                                            "Creation_Date DATE, " &
                                            "Company STRING, " &
                                           "Company_Specific BIT, " &
                                           "Expiration_Date DATE, " &
                                           "Read_Only BIT)"
        ' FeedName, Source, SourceID and Mill_ID start this table, Feeds_Chemical,
        ' Feeds_Chemical_II and Feeds_DefaultJalnenex. They are the only columns the four tables
        ' share, so a feed's rows can be matched across them only when these four values are
        ' written identically. CompositeFeeds repeats every column here from JALNENEX_Name on, so
        ' a column added here needs its twin there.
        Dim strFeeds As String = "CREATE TABLE Feeds(" &
                                           "FeedName STRING, " &
                                           "Source STRING, " &
                                           "SourceID STRING, " &
                                           "Mill_ID STRING, " &
                                           "JALNENEX_Name STRING, " &
                                           "JALNENEX_SourceID STRING, " &
                                           "JALNENEX_CreateDate DATE, " &
                                           "FeedType STRING, " &
                                           "LastUpdateDate DATE, " &
                                           "EditedBy STRING, " &
                                           "BasePrice SINGLE, " &
                                           "WorkingPrice SINGLE, " &
                                           "IndependentWorkingPrice BIT, " &
                                           "Display_Formula BIT, " &
                                           "Price_LastUpdateDate DATE, " &
                                           "AvailableInMill BIT, " &
                                           "Density SINGLE, " &
                                           "FeedDataSource STRING, " &
                                           "Purchased BIT, " &
                                           "Unlockable BIT, " &
                                           "PWD STRING, " &
                                           "Notes MEMO, " &
                                           "Lab STRING, " &
                                           "LabSampleID STRING, " &
                                           "LabSubmissionDate DATE, " &
                                           "TAG_ID STRING, " &
                                           "Alt_ID_1 STRING, " &
                                           "Alt_ID_2 STRING, " &
                                           "Alt_ID_3 STRING, " &
                                           "Alt_ID_4 STRING, " &
                                           "Product_Type STRING)"
        ' Every column after Mill_ID is SINGLE, a 4-byte floating value, so each nutrient,
        ' additive, rate and availability figure is held at single precision.
        ' CompositeFeeds_Chemical repeats this list column for column after its eight identifying
        ' columns, so a column added here needs the same column there.
        Dim strFeeds_Chemical As String = "CREATE TABLE Feeds_Chemical(" &
                                           "FeedName STRING, " &
                                           "Source STRING, " &
                                           "SourceID STRING, " &
                                           "Mill_ID STRING, " &
                                           "DM SINGLE, " &
                                           "Conc SINGLE, " &
                                           "Forage SINGLE, " &
                                           "CP SINGLE, " &
                                           "SP SINGLE, " &
                                           "NPN SINGLE, " &
                                           "ADIP SINGLE, " &
                                           "NDIP SINGLE, " &
                                           "NFC SINGLE, " &
                                           "Acetic SINGLE, " &
                                           "Propionic SINGLE, " &
                                           "Butyric SINGLE, " &
                                           "Lactic SINGLE, " &
                                           "OtherOAs SINGLE, " &
                                           "Sugar SINGLE, " &
                                           "Starch SINGLE, " &
                                           "SolFiber SINGLE, " &
                                           "ADF SINGLE, " &
                                           "NDF SINGLE, " &
                                           "peNDF SINGLE, " &
                                           "Lignin SINGLE, " &
                                           "Ash SINGLE, " &
                                           "L1_RUP_1X SINGLE, " &
                                           "Met SINGLE, " &
                                           "Lys SINGLE, " &
                                           "Arg SINGLE, " &
                                           "Thr SINGLE, " &
                                           "Leu SINGLE, " &
                                           "Ile SINGLE, " &
                                           "Val SINGLE, " &
                                           "His SINGLE, " &
                                           "Phe SINGLE, " &
                                           "Trp SINGLE, " &
                                           "Leucine SINGLE, " &
                                           "Isoleucine SINGLE, " &
                                           "Valine SINGLE, " &
                                           "EE SINGLE, " &
                                           "TFA_EE SINGLE, " &
                                           "TFA_DM SINGLE, " &
                                           "Glycerol SINGLE, " &
                                           "Pigment SINGLE, " &
                                           "C12_0 SINGLE, " &
                                           "C14_0 SINGLE, " &
                                           "C16_0 SINGLE, " &
                                           "C16_1 SINGLE, " &
                                           "C18_0 SINGLE, " &
                                           "C18_1_Trans SINGLE, " &
                                           "C18_1_Cis SINGLE, " &
                                           "C18_2 SINGLE, " &
                                           "C18_3 SINGLE, " &
                                           "C18_4 SINGLE, " &
                                           "DHA SINGLE, " &
                                           "EPA SINGLE, " &
                                           "DPA SINGLE, " &
                                           "OtherLipid SINGLE, " &
                                           "Ca SINGLE, " &
                                           "P SINGLE, " &
                                           "Mg SINGLE, " &
                                           "K SINGLE, " &
                                           "S SINGLE, " &
                                           "Na SINGLE, " &
                                           "Cl SINGLE, " &
                                           "Fe SINGLE, " &
                                           "Zn SINGLE, " &
                                           "Cu SINGLE, " &
                                           "Mn SINGLE, " &
                                           "Se SINGLE, " &
                                           "Co SINGLE, " &
                                           "I SINGLE, " &
                                           "VitA SINGLE, " &
                                           "VitD SINGLE, " &
                                           "VitE SINGLE, " &
                                           "Monensin SINGLE, " &
                                           "Lasalocid SINGLE, " &
                                           "Decoquinate SINGLE, " &
                                           "Yeast SINGLE, " &
                                           "Beta_Agonist SINGLE, " &
                                           "Virginiamycin SINGLE, " &
                                           "Aureomycin SINGLE, " &
                                           "Chlortetracycline SINGLE, " &
                                           "Oxytetracycline SINGLE, " &
                                           "Salinomycin SINGLE, " &
                                           "Zinc_Bacitracin SINGLE, " &
                                           "Niacin SINGLE, " &
                                           "Biotin SINGLE, " &
                                           "Choline SINGLE, " &
                                           "Chromium SINGLE, " &
                                           "Organic_Chromium SINGLE, " &
                                           "Organic_Zinc SINGLE, " &
                                           "Organic_Copper SINGLE, " &
                                           "Organic_Manganese SINGLE, " &
                                           "Organic_Selenium SINGLE, " &
                                           "Organic_Cobalt SINGLE, " &
                                           "Enzymes SINGLE, " &
                                           "Toxin_Binders SINGLE, " &
                                           "Flavor SINGLE, " &
                                           "CHO_A1_kd SINGLE, " &
                                           "CHO_A2_kd SINGLE, " &
                                           "CHO_A3_kd SINGLE, " &
                                           "CHO_A4_kd SINGLE, " &
                                           "CHO_B1_kd SINGLE, " &
                                           "CHO_B2_kd SINGLE, " &
                                           "CHO_B3_kd SINGLE, " &
                                           "CHO_C_kd SINGLE, " &
                                           "Prot_A_kd SINGLE, " &
                                           "Prot_B1_kd SINGLE, " &
                                           "Prot_B2_kd SINGLE, " &
                                           "Prot_B3_kd SINGLE, " &
                                           "Prot_C_kd SINGLE, " &
                                           "LipolysisRate SINGLE, " &
                                           "AdjFactor SINGLE, " &
                                           "CHO_A1_ID SINGLE, " &
                                           "CHO_A2_ID SINGLE, " &
                                           "CHO_A3_ID SINGLE, " &
                                           "CHO_A4_ID SINGLE, " &
                                           "CHO_B1_ID SINGLE, " &
                                           "CHO_B2_ID SINGLE, " &
                                           "CHO_B3_ID SINGLE, " &
                                           "CHO_C_ID SINGLE, " &
                                           "Prot_A_ID SINGLE, " &
                                           "Prot_B1_ID SINGLE, " &
                                           "Prot_B2_ID SINGLE, " &
                                           "Prot_B3_ID SINGLE, " &
                                           "Prot_C_ID SINGLE, " &
                                           "Fat_ID SINGLE, " &
                                           "C12_0_ID SINGLE, " &
                                           "C14_0_ID SINGLE, " &
                                           "C16_0_ID SINGLE, " &
                                           "C16_1_ID SINGLE, " &
                                           "C18_0_ID SINGLE, " &
                                           "C18_1_Trans_ID SINGLE, " &
                                           "C18_1_Cis_ID SINGLE, " &
                                           "C18_2_ID SINGLE, " &
                                           "C18_3_ID SINGLE, " &
                                           "C18_4_ID SINGLE, " &
                                           "DHA_ID SINGLE, " &
                                           "EPA_ID SINGLE, " &
                                           "DPA_ID SINGLE, " &
                                           "OtherLipid_ID SINGLE, " &
                                           "Ca_BioAvail SINGLE, " &
                                           "P_BioAvail SINGLE, " &
                                           "Mg_BioAvail SINGLE, " &
                                           "K_BioAvail SINGLE, " &
                                           "S_BioAvail SINGLE, " &
                                           "Na_BioAvail SINGLE, " &
                                           "Cl_BioAvail SINGLE, " &
                                           "Fe_BioAvail SINGLE, " &
                                           "Zn_BioAvail SINGLE, " &
                                           "Cu_BioAvail SINGLE, " &
                                           "Mn_BioAvail SINGLE, " &
                                           "Se_BioAvail SINGLE, " &
                                           "Co_BioAvail SINGLE, " &
                                           "I_BioAvail SINGLE, " &
                                           "VitA_BioAvail SINGLE, " &
                                           "VitD_BioAvail SINGLE, " &
                                           "VitE_BioAvail SINGLE, " &
                                           "Inputted_DCAD1 SINGLE, " &
                                           "Inputted_DCAD2 SINGLE, " &
                                           "NEl_3X SINGLE)"
        ' This is the second chemical table for the same four-column feed identity. Of its value
        ' columns, only uNDF_For_CHO_C and Use_UN_Ross are BIT flags; all the rest are SINGLE.
        ' CompositeFeeds_Chemical_II repeats this list after its eight identifying columns.
        Dim strFeeds_Chemical_II As String = "CREATE TABLE Feeds_Chemical_II(" &
                                           "FeedName STRING, " &
                                           "Source STRING, " &
                                           "SourceID STRING, " &
                                           "Mill_ID STRING, " &
                                           "RUP SINGLE, " &
                                           "Urea SINGLE, " &
                                           "Vegetable_Fat SINGLE, " &
                                           "Animal_Protein SINGLE, " &
                                           "Inputted_NEg SINGLE, " &
                                           "Inputted_NEm SINGLE, " &
                                           "Inputted_TDN SINGLE, " &
                                           "Salt SINGLE, " &
                                           "Organic_Fe SINGLE, " &
                                           "Carotene SINGLE, " &
                                           "Beta_Carotene SINGLE, " &
                                           "Thiamine SINGLE, " &
                                           "Amprolium SINGLE, " &
                                           "Bambermycin SINGLE, " &
                                           "Fenbendazole SINGLE, " &
                                           "MGA SINGLE, " &
                                           "Neomycin_Base SINGLE, " &
                                           "Rabon SINGLE, " &
                                           "Rumatel SINGLE, " &
                                           "Tylosin SINGLE, " &
                                           "Tilmicosin SINGLE, " &
                                           "EDDI SINGLE, " &
                                           "Altosid SINGLE, " &
                                           "Clarifly SINGLE, " &
                                           "Zilpaterol SINGLE, " &
                                           "Natural_Vit_E SINGLE, " &
                                           "TSI SINGLE, " &
                                           "Gosypol SINGLE, " &
                                           "Molybdenum SINGLE, " &
                                           "Aflatoxin_B1 SINGLE, " &
                                           "Aflatoxin_B2 SINGLE, " &
                                           "Aflatoxin_G1 SINGLE, " &
                                           "Aflatoxin_G2 SINGLE, " &
                                           "Vomitoxin SINGLE, " &
                                           "DON_3_Acetyl SINGLE, " &
                                           "DON_15_Acetyl SINGLE, " &
                                           "Zearalenone SINGLE, " &
                                           "Ochratoxin SINGLE, " &
                                           "T2 SINGLE, " &
                                           "Fumonisin_B1 SINGLE, " &
                                           "Fumonisin_B2 SINGLE, " &
                                           "Fumonisin_B3 SINGLE, " &
                                           "Mold SINGLE, " &
                                           "Ergot SINGLE, " &
                                           "Slaframine SINGLE, " &
                                           "Patulin SINGLE, " &
                                           "Citrinin SINGLE, " &
                                           "P_Avail SINGLE, " &
                                           "uNDF SINGLE, " &
                                           "dNDF_x SINGLE, " &
                                           "dStarch2 SINGLE, " &
                                           "dStarch7 SINGLE, " &
                                           "dNDF_In_Vitro_Hours SINGLE, " &
                                           "uNDF_For_CHO_C BIT, " &
                                           "dNDF_12HR SINGLE, " &
                                           "dNDF_30HR SINGLE, " &
                                           "dNDF_72HR SINGLE, " &
                                           "dNDF_120HR SINGLE, " &
                                           "dNDF_240HR SINGLE, " &
                                           "Use_UN_Ross BIT, " &
                                           "RUN_Ross SINGLE, " &
                                           "IUN_Ross SINGLE, " &
                                           "CP_NPN SINGLE, " &
                                           "BMD SINGLE, " &
                                           "Sulfamethazine SINGLE, " &
                                           "Laidlomycin SINGLE, " &
                                           "Poloxalene SINGLE, " &
                                           "Ractopamine SINGLE, " &
                                           "Menadione SINGLE, " &
                                           "Vit_C SINGLE, " &
                                           "Riboflavin SINGLE, " &
                                           "PantothenicAcid SINGLE, " &
                                           "Pyridoxine SINGLE, " &
                                           "FolicAcid SINGLE, " &
                                           "Vit_B12 SINGLE, " &
                                           "Calibrate_Starch SINGLE, " &
                                           "Calibrate_Fiber SINGLE, " &
                                           "GPN SINGLE, " &
                                           "FPN SINGLE)"
        ' Each of the six prefixes LDC, LBC, DC, RH, GF and DP has one DefaultAmt column and an
        ' Opt_Min/Opt_Max pair. Adding a prefix means three new columns here and the same three in
        ' CompositeFeeds_DefaultJalnenex.
        Dim strFeeds_DefaultJalnenex As String = "CREATE TABLE Feeds_DefaultJalnenex(" &
                                           "FeedName STRING, " &
                                           "Source STRING, " &
                                           "SourceID STRING, " &
                                           "Mill_ID STRING, " &
                                           "MinCompAmt SINGLE, " &
                                           "MaxCompAmt SINGLE, " &
                                           "LDC_DefaultAmt SINGLE, " &
                                           "LBC_DefaultAmt SINGLE, " &
                                           "DC_DefaultAmt SINGLE, " &
                                           "RH_DefaultAmt SINGLE, " &
                                           "GF_DefaultAmt SINGLE, " &
                                           "DP_DefaultAmt SINGLE, " &
                                           "LDC_Opt_Min SINGLE, " &
                                           "LDC_Opt_Max SINGLE, " &
                                           "LBC_Opt_Min SINGLE, " &
                                           "LBC_Opt_Max SINGLE, " &
                                           "DC_Opt_Min SINGLE, " &
                                           "DC_Opt_Max SINGLE, " &
                                           "RH_Opt_Min SINGLE, " &
                                           "RH_Opt_Max SINGLE, " &
                                           "GF_Opt_Min SINGLE, " &
                                           "GF_Opt_Max SINGLE, " &
                                           "DP_Opt_Min SINGLE, " &
                                           "DP_Opt_Max SINGLE)"
        ' Each row carries two identities: the composite's (CompositeName, Source, SourceID,
        ' Mill_ID) and an ingredient's (FeedName, FeedSource, FeedSourceID, FeedMill_ID). After
        ' those eight columns, the layout follows Feeds from JALNENEX_Name on, with DMper, FdIndex
        ' and IsComposite added after Density. FdIndex is INTEGER, which Jet DDL creates as a
        ' 4-byte Long.
        Dim strCompositeFeeds As String = "CREATE TABLE CompositeFeeds(" &
                                          "CompositeName STRING, " &
                                           "Source STRING, " &
                                           "SourceID STRING, " &
                                           "Mill_ID STRING, " &
                                           "FeedName STRING, " &
                                           "FeedSource STRING, " &
                                           "FeedSourceID STRING, " &
                                           "FeedMill_ID STRING, " &
                                          "JALNENEX_Name STRING, " &
                                           "JALNENEX_SourceID STRING, " &
                                           "JALNENEX_CreateDate DATE, " &
                                           "FeedType STRING, " &
                                           "LastUpdateDate DATE, " &
                                           "EditedBy STRING, " &
                                           "BasePrice SINGLE, " &
                                           "WorkingPrice SINGLE, " &
                                           "IndependentWorkingPrice BIT, " &
                                           "Display_Formula BIT, " &
                                          "Price_LastUpdateDate DATE, " &
                                           "AvailableInMill BIT, " &
                                           "Density SINGLE, " &
                                           "DMper SINGLE, " &
                                           "FdIndex INTEGER, " &
                                           "IsComposite BIT, " &
                                           "FeedDataSource STRING, " &
                                           "Purchased BIT, " &
                                           "Unlockable BIT, " &
                                           "PWD STRING, " &
                                           "Notes MEMO, " &
                                           "Lab STRING, " &
                                           "LabSampleID STRING, " &
                                           "LabSubmissionDate DATE, " &
                                           "TAG_ID STRING, " &
                                           "Alt_ID_1 STRING, " &
                                           "Alt_ID_2 STRING, " &
                                           "Alt_ID_3 STRING, " &
                                           "Alt_ID_4 STRING, " &
                                           "Product_Type STRING)"
        ' After the eight identifying columns, this repeats Feeds_Chemical column for column. An
        ' ingredient row here therefore carries the same chemical fields as a stand-alone feed row
        ' there.
        Dim strCompositeFeeds_Chemical As String = "CREATE TABLE CompositeFeeds_Chemical(" &
                                          "CompositeName STRING, " &
                                           "Source STRING, " &
                                           "SourceID STRING, " &
                                           "Mill_ID STRING, " &
                                           "FeedName STRING, " &
                                           "FeedSource STRING, " &
                                           "FeedSourceID STRING, " &
                                           "FeedMill_ID STRING, " &
                                           "DM SINGLE, " &
                                           "Conc SINGLE, " &
                                           "Forage SINGLE, " &
                                           "CP SINGLE, " &
                                           "SP SINGLE, " &
                                           "NPN SINGLE, " &
                                           "ADIP SINGLE, " &
                                           "NDIP SINGLE, " &
                                           "NFC SINGLE, " &
                                           "Acetic SINGLE, " &
                                           "Propionic SINGLE, " &
                                           "Butyric SINGLE, " &
                                           "Lactic SINGLE, " &
                                           "OtherOAs SINGLE, " &
                                           "Sugar SINGLE, " &
                                           "Starch SINGLE, " &
                                           "SolFiber SINGLE, " &
                                           "ADF SINGLE, " &
                                           "NDF SINGLE, " &
                                           "peNDF SINGLE, " &
                                           "Lignin SINGLE, " &
                                           "Ash SINGLE, " &
                                           "L1_RUP_1X SINGLE, " &
                                           "Met SINGLE, " &
                                           "Lys SINGLE, " &
                                           "Arg SINGLE, " &
                                           "Thr SINGLE, " &
                                           "Leu SINGLE, " &
                                           "Ile SINGLE, " &
                                           "Val SINGLE, " &
                                           "His SINGLE, " &
                                           "Phe SINGLE, " &
                                           "Trp SINGLE, " &
                                           "Leucine SINGLE, " &
                                           "Isoleucine SINGLE, " &
                                           "Valine SINGLE, " &
                                           "EE SINGLE, " &
                                           "TFA_EE SINGLE, " &
                                           "TFA_DM SINGLE, " &
                                           "Glycerol SINGLE, " &
                                           "Pigment SINGLE, " &
                                           "C12_0 SINGLE, " &
                                           "C14_0 SINGLE, " &
                                           "C16_0 SINGLE, " &
                                           "C16_1 SINGLE, " &
                                           "C18_0 SINGLE, " &
                                           "C18_1_Trans SINGLE, " &
                                           "C18_1_Cis SINGLE, " &
                                           "C18_2 SINGLE, " &
                                           "C18_3 SINGLE, " &
                                           "C18_4 SINGLE, " &
                                           "DHA SINGLE, " &
                                           "EPA SINGLE, " &
                                           "DPA SINGLE, " &
                                           "OtherLipid SINGLE, " &
                                           "Ca SINGLE, " &
                                           "P SINGLE, " &
                                           "Mg SINGLE, " &
                                           "K SINGLE, " &
                                           "S SINGLE, " &
                                           "Na SINGLE, " &
                                           "Cl SINGLE, " &
                                           "Fe SINGLE, " &
                                           "Zn SINGLE, " &
                                           "Cu SINGLE, " &
                                           "Mn SINGLE, " &
                                           "Se SINGLE, " &
                                           "Co SINGLE, " &
                                           "I SINGLE, " &
                                           "VitA SINGLE, " &
                                           "VitD SINGLE, " &
                                           "VitE SINGLE, " &
                                           "Monensin SINGLE, " &
                                           "Lasalocid SINGLE, " &
                                           "Decoquinate SINGLE, " &
                                           "Yeast SINGLE, " &
                                           "Beta_Agonist SINGLE, " &
                                           "Virginiamycin SINGLE, " &
                                           "Aureomycin SINGLE, " &
                                           "Chlortetracycline SINGLE, " &
                                           "Oxytetracycline SINGLE, " &
                                           "Salinomycin SINGLE, " &
                                           "Zinc_Bacitracin SINGLE, " &
                                           "Niacin SINGLE, " &
                                           "Biotin SINGLE, " &
                                           "Choline SINGLE, " &
                                           "Chromium SINGLE, " &
                                           "Organic_Chromium SINGLE, " &
                                           "Organic_Zinc SINGLE, " &
                                           "Organic_Copper SINGLE, " &
                                           "Organic_Manganese SINGLE, " &
                                           "Organic_Selenium SINGLE, " &
                                           "Organic_Cobalt SINGLE, " &
                                           "Enzymes SINGLE, " &
                                           "Toxin_Binders SINGLE, " &
                                           "Flavor SINGLE, " &
                                           "CHO_A1_kd SINGLE, " &
                                           "CHO_A2_kd SINGLE, " &
                                           "CHO_A3_kd SINGLE, " &
                                           "CHO_A4_kd SINGLE, " &
                                           "CHO_B1_kd SINGLE, " &
                                           "CHO_B2_kd SINGLE, " &
                                           "CHO_B3_kd SINGLE, " &
                                           "CHO_C_kd SINGLE, " &
                                           "Prot_A_kd SINGLE, " &
                                           "Prot_B1_kd SINGLE, " &
                                           "Prot_B2_kd SINGLE, " &
                                           "Prot_B3_kd SINGLE, " &
                                           "Prot_C_kd SINGLE, " &
                                           "LipolysisRate SINGLE, " &
                                           "AdjFactor SINGLE, " &
                                           "CHO_A1_ID SINGLE, " &
                                           "CHO_A2_ID SINGLE, " &
                                           "CHO_A3_ID SINGLE, " &
                                           "CHO_A4_ID SINGLE, " &
                                           "CHO_B1_ID SINGLE, " &
                                           "CHO_B2_ID SINGLE, " &
                                           "CHO_B3_ID SINGLE, " &
                                           "CHO_C_ID SINGLE, " &
                                           "Prot_A_ID SINGLE, " &
                                           "Prot_B1_ID SINGLE, " &
                                           "Prot_B2_ID SINGLE, " &
                                           "Prot_B3_ID SINGLE, " &
                                           "Prot_C_ID SINGLE, " &
                                           "Fat_ID SINGLE, " &
                                           "C12_0_ID SINGLE, " &
                                           "C14_0_ID SINGLE, " &
                                           "C16_0_ID SINGLE, " &
                                           "C16_1_ID SINGLE, " &
                                           "C18_0_ID SINGLE, " &
                                           "C18_1_Trans_ID SINGLE, " &
                                           "C18_1_Cis_ID SINGLE, " &
                                           "C18_2_ID SINGLE, " &
                                           "C18_3_ID SINGLE, " &
                                           "C18_4_ID SINGLE, " &
                                           "DHA_ID SINGLE, " &
                                           "EPA_ID SINGLE, " &
                                           "DPA_ID SINGLE, " &
                                           "OtherLipid_ID SINGLE, " &
                                           "Ca_BioAvail SINGLE, " &
                                           "P_BioAvail SINGLE, " &
                                           "Mg_BioAvail SINGLE, " &
                                           "K_BioAvail SINGLE, " &
                                           "S_BioAvail SINGLE, " &
                                           "Na_BioAvail SINGLE, " &
                                           "Cl_BioAvail SINGLE, " &
                                           "Fe_BioAvail SINGLE, " &
                                           "Zn_BioAvail SINGLE, " &
                                           "Cu_BioAvail SINGLE, " &
                                           "Mn_BioAvail SINGLE, " &
                                           "Se_BioAvail SINGLE, " &
                                           "Co_BioAvail SINGLE, " &
                                           "I_BioAvail SINGLE, " &
                                           "VitA_BioAvail SINGLE, " &
                                           "VitD_BioAvail SINGLE, " &
                                           "VitE_BioAvail SINGLE, " &
                                           "Inputted_DCAD1 SINGLE, " &
                                           "Inputted_DCAD2 SINGLE, " &
                                           "NEl_3X SINGLE)"
        ' The same pairing holds for the second chemical table. After the eight identifying
        ' columns, the list matches Feeds_Chemical_II, including its two BIT flags.
        Dim strCompositeFeeds_Chemical_II As String = "CREATE TABLE CompositeFeeds_Chemical_II(" &
                                          "CompositeName STRING, " &
                                           "Source STRING, " &
                                           "SourceID STRING, " &
                                           "Mill_ID STRING, " &
                                           "FeedName STRING, " &
                                           "FeedSource STRING, " &
                                           "FeedSourceID STRING, " &
                                           "FeedMill_ID STRING, " &
                                           "RUP SINGLE, " &
                                           "Urea SINGLE, " &
                                           "Vegetable_Fat SINGLE, " &
                                           "Animal_Protein SINGLE, " &
                                           "Inputted_NEg SINGLE, " &
                                           "Inputted_NEm SINGLE, " &
                                           "Inputted_TDN SINGLE, " &
                                           "Salt SINGLE, " &
                                           "Organic_Fe SINGLE, " &
                                           "Carotene SINGLE, " &
                                           "Beta_Carotene SINGLE, " &
                                           "Thiamine SINGLE, " &
                                           "Amprolium SINGLE, " &
                                           "Bambermycin SINGLE, " &
                                           "Fenbendazole SINGLE, " &
                                           "MGA SINGLE, " &
                                           "Neomycin_Base SINGLE, " &
                                           "Rabon SINGLE, " &
                                           "Rumatel SINGLE, " &
                                           "Tylosin SINGLE, " &
                                           "Tilmicosin SINGLE, " &
                                           "EDDI SINGLE, " &
                                           "Altosid SINGLE, " &
                                           "Clarifly SINGLE, " &
                                           "Zilpaterol SINGLE, " &
                                           "Natural_Vit_E SINGLE, " &
                                           "TSI SINGLE, " &
                                           "Gosypol SINGLE, " &
                                           "Molybdenum SINGLE, " &
                                           "Aflatoxin_B1 SINGLE, " &
                                           "Aflatoxin_B2 SINGLE, " &
                                           "Aflatoxin_G1 SINGLE, " &
                                           "Aflatoxin_G2 SINGLE, " &
                                           "Vomitoxin SINGLE, " &
                                           "DON_3_Acetyl SINGLE, " &
                                           "DON_15_Acetyl SINGLE, " &
                                           "Zearalenone SINGLE, " &
                                           "Ochratoxin SINGLE, " &
                                           "T2 SINGLE, " &
                                           "Fumonisin_B1 SINGLE, " &
                                           "Fumonisin_B2 SINGLE, " &
                                           "Fumonisin_B3 SINGLE, " &
                                           "Mold SINGLE, " &
                                           "Ergot SINGLE, " &
                                           "Slaframine SINGLE, " &
                                           "Patulin SINGLE, " &
                                           "Citrinin SINGLE, " &
                                           "P_Avail SINGLE, " &
                                           "uNDF SINGLE, " &
                                           "dNDF_x SINGLE, " &
                                           "dStarch2 SINGLE, " &
                                           "dStarch7 SINGLE, " &
                                           "dNDF_In_Vitro_Hours SINGLE, " &
                                           "uNDF_For_CHO_C BIT, " &
                                           "dNDF_12HR SINGLE, " &
                                           "dNDF_30HR SINGLE, " &
                                           "dNDF_72HR SINGLE, " &
                                           "dNDF_120HR SINGLE, " &
                                           "dNDF_240HR SINGLE, " &
                                           "Use_UN_Ross BIT, " &
                                           "RUN_Ross SINGLE, " &
                                           "IUN_Ross SINGLE, " &
                                           "CP_NPN SINGLE, " &
                                           "BMD SINGLE, " &
                                           "Sulfamethazine SINGLE, " &
                                           "Laidlomycin SINGLE, " &
                                           "Poloxalene SINGLE, " &
                                           "Ractopamine SINGLE, " &
                                           "Menadione SINGLE, " &
                                           "Vit_C SINGLE, " &
                                           "Riboflavin SINGLE, " &
                                           "PantothenicAcid SINGLE, " &
                                           "Pyridoxine SINGLE, " &
                                           "FolicAcid SINGLE, " &
                                           "Vit_B12 SINGLE, " &
                                           "Calibrate_Starch SINGLE, " &
                                           "Calibrate_Fiber SINGLE, " &
                                           "GPN SINGLE, " &
                                           "FPN SINGLE)"
        ' After the eight identifying columns, this mirrors Feeds_DefaultJalnenex column for
        ' column.
        Dim strCompositeFeedsDefaultJalnenex As String = "CREATE TABLE CompositeFeeds_DefaultJalnenex(" &
                                          "CompositeName STRING, " &
                                           "Source STRING, " &
                                           "SourceID STRING, " &
                                           "Mill_ID STRING, " &
                                           "FeedName STRING, " &
                                           "FeedSource STRING, " &
                                           "FeedSourceID STRING, " &
                                           "FeedMill_ID STRING, " &
                                           "MinCompAmt SINGLE, " &
                                           "MaxCompAmt SINGLE, " &
                                           "LDC_DefaultAmt SINGLE, " &
                                           "LBC_DefaultAmt SINGLE, " &
                                           "DC_DefaultAmt SINGLE, " &
                                           "RH_DefaultAmt SINGLE, " &
                                           "GF_DefaultAmt SINGLE, " &
                                           "DP_DefaultAmt SINGLE, " &
                                           "LDC_Opt_Min SINGLE, " &
                                           "LDC_Opt_Max SINGLE, " &
                                           "LBC_Opt_Min SINGLE, " &
                                           "LBC_Opt_Max SINGLE, " &
                                           "DC_Opt_Min SINGLE, " &
                                           "DC_Opt_Max SINGLE, " &
                                           "RH_Opt_Min SINGLE, " &
                                           "RH_Opt_Max SINGLE, " &
                                           "GF_Opt_Min SINGLE, " &
                                           "GF_Opt_Max SINGLE, " &
                                           "DP_Opt_Min SINGLE, " &
                                           "DP_Opt_Max SINGLE)"
        ' A failed open shows the message and then rethrows the exception to the caller, so
        ' nothing after this point runs. A wrong Feedbanks_PWD or a file that is not a Jet
        ' database ends here.
        Try
            'open the database connection
            connect.Open()
        Catch ex As Exception
            ' The message box shows the text RM returns for "Error", followed by the provider's
            ' own message. The user sees why the open failed before the exception leaves the sub.
            MsgBox(RM.GetString("Error") & ": " & ex.Message)
            ' A bare Throw passes on the original exception with its type and stack unchanged.
            ' This happens before the Try whose Finally closes the connection, so no Close runs on
            ' this path. That is harmless, because the connection never opened.
            Throw
        Finally
        End Try
        ' This outer Try exists for its Finally. It closes the connection whether all ten
        ' statements succeed or one of them throws partway through.
        Try
        With cmd
            ' The connection is attached once here, and every CommandText set below runs against
            ' it while it stays open.
            .Connection = connect
            ' Each statement has its own Try so that a failure names the step that broke. Nothing
            ' is rolled back: a failure leaves every table created before it in the file. Jet
            ' rejects CREATE TABLE for a name that already exists, so a second call on the same
            ' file stops at this first step.
            Try
                'execute the SQL statement
                .CommandText = strFeedbankProperties
                ' ExecuteNonQuery is used because DDL returns no rows; its return value is not
                ' read.
                .ExecuteNonQuery()
            Catch ex As Exception
                ' The provider's exception is replaced by this fixed message and is not attached
                ' to it. None of the later tables or the properties row are created, and the outer
                ' Finally still closes the connection.
                Throw New ApplicationException("Error creating Feedbank_Properties table.")
            Finally
            End Try

            ' This step is reached only after Feedbank_Properties exists. A failure here leaves
            ' that one table in the file, still empty.
            Try
                'execute the SQL statement
                .CommandText = strFeeds
                .ExecuteNonQuery()
            Catch ex As Exception
                ' On this path the file holds only Feedbank_Properties, with no row, because the
                ' row is inserted last.
                Throw New ApplicationException("Error creating Feeds table.")
            Finally
            End Try

            ' Feedbank_Properties and Feeds exist at this point. A single malformed column
            ' definition among the many in Feeds_Chemical makes the whole statement fail here.
            Try
                'execute the SQL statement
                .CommandText = strFeeds_Chemical
                .ExecuteNonQuery()
            Catch ex As Exception
                ' A failure here leaves Feeds without its first chemical table. The file then has
                ' two of the nine tables.
                Throw New ApplicationException("Error creating Feeds_Chemical table.")
            Finally
            End Try

            ' The feed-side tables are created in this order: Feeds, Feeds_Chemical,
            ' Feeds_Chemical_II, Feeds_DefaultJalnenex. The composite-side tables follow in the
            ' same order.
            Try
                'execute the SQL statement
                .CommandText = strFeeds_Chemical_II
                .ExecuteNonQuery()
            Catch ex As Exception
                ' Every table failure is raised as ApplicationException with the table's name. A
                ' failed open, by contrast, propagates with its original exception type, so
                ' callers can tell the two kinds of failure apart by type.
                Throw New ApplicationException("Error creating Feeds_Chemical_II table.")
            Finally
            End Try

            ' This is the last of the four feed-side tables. It holds per-feed amount limits that
            ' are separate from the chemical data.
            Try
                'execute the SQL statement
                .CommandText = strFeeds_DefaultJalnenex
                .ExecuteNonQuery()
            Catch ex As Exception
                ' If this step fails, the feed side is missing only this table and no composite
                ' table has been started.
                Throw New ApplicationException("Error creating Feeds_DefaultJalnenex table.")
            Finally
            End Try

            ' This is the first composite-side table. It differs from Feeds by its four extra
            ' identity columns and by the DMper, FdIndex and IsComposite columns placed after
            ' Density.
            Try
                'execute the SQL statement
                .CommandText = strCompositeFeeds
                .ExecuteNonQuery()
            Catch ex As Exception
                ' A failure here leaves all four feed-side tables complete and no composite table.
                Throw New ApplicationException("Error creating CompositeFeeds table.")
            Finally
            End Try

            ' Rows here match CompositeFeeds rows only by equal values in the eight identifying
            ' columns. No relation is declared, so the database does not require a CompositeFeeds
            ' row to exist for each row here.
            Try
                'execute the SQL statement
                .CommandText = strCompositeFeeds_Chemical
                .ExecuteNonQuery()
            Catch ex As Exception
                ' At this point the feed side and CompositeFeeds exist, but none of the composite
                ' chemical tables.
                Throw New ApplicationException("Error creating CompositeFeeds_Chemical table.")
            Finally
            End Try

            ' This is the composite counterpart of Feeds_Chemical_II and is created before the
            ' composite default-amount table.
            Try
                'execute the SQL statement
                .CommandText = strCompositeFeeds_Chemical_II
                .ExecuteNonQuery()
            Catch ex As Exception
                ' A failure here leaves seven of the nine tables in the file.
                Throw New ApplicationException("Error creating CompositeFeeds_Chemical_II table.")
            Finally
            End Try

            ' This is the last CREATE statement. Once it succeeds, all nine tables exist and only
            ' the properties row remains.
            Try
                'execute the SQL statement
                .CommandText = strCompositeFeedsDefaultJalnenex
                .ExecuteNonQuery()
            Catch ex As Exception
                ' A failure here leaves the file with every table except
                ' CompositeFeeds_DefaultJalnenex.
                Throw New ApplicationException("Error creating CompositeFeeds_DefaultJalnenex table.")
            Finally
            End Try

            ' This runs only after all nine tables exist. The version number, creation date and
            ' both flags are written into the SQL text itself; only the creator and the company
            ' are passed as parameters. The date literal is built in month/day/year order, which
            ' is how Jet reads #…# literals regardless of the machine's regional settings, and it
            ' has no time part. Concatenating False in Visual Basic yields the word False, which
            ' Jet accepts as a Boolean literal.
            Try
                'execute the SQL statement
                .CommandText = "INSERT INTO Feedbank_Properties " &
                                "(Feedbank_Version, Created_By, Creation_Date, Company, Company_Specific, Expiration_Date, Read_Only) VALUES " &
                                "(" & CurrentFeedbankFileVersion & ", ?, #" &
                                Now.Month & "/" & Now.Day & "/" & Now.Year & "#, ?, " & False & ", #1/1/3000#, " & False & ")"
                ' This empties the reused command's parameter list so that only the two values
                ' below are bound. None of the DDL steps added any parameters.
                .Parameters.Clear()
                ' OLE DB binds parameters by position, not by name. The first parameter added
                ' fills the first ? (Created_By) and the second fills the second ? (Company), so
                ' swapping these two lines would swap the stored values. If(…, "") stores an empty
                ' string when the user name setting is Nothing.
                .Parameters.AddWithValue("@Created_By", If(My.Settings.UserName, ""))
                ' The same fallback applies to CompanyID: a Nothing value is stored as an empty
                ' string rather than passed as a null parameter.
                .Parameters.AddWithValue("@Company", If(CompanyID, ""))

                ' This inserts the single properties row. From here on the file reports
                ' CurrentFeedbankFileVersion as its format version.
                .ExecuteNonQuery()
            Catch ex As Exception
                ' If the insert fails, all nine tables remain but Feedbank_Properties stays empty.
                ' The failure is reported with the same text as the first table step.
                Throw New ApplicationException("Error creating Feedbank_Properties table.")
            Finally
            End Try

        End With
        Finally
        'close the conection
        connect.Close()
        End Try
    End If

End Sub

''' <summary>
''' Accepts a feed bank name with or without the .jalnenex_feedbank extension. Both "Herd" and
''' "Herd.jalnenex_feedbank" resolve to Feedbanks_Folder_Path\Herd.jalnenex_feedbank.
''' </summary>
Public Sub Delete_Feedbank(FeedbankName As String)
    ' Replace removes every occurrence of the extension and is case-sensitive.
    ' "Herd.jalnenex_feedbank" and "Herd" both become "Herd". "Herd.JALNENEX_FEEDBANK" is left
    ' unchanged and resolves to Herd.JALNENEX_FEEDBANK.jalnenex_feedbank. A Nothing name throws
    ' NullReferenceException here, before any file check.
    FeedbankName = FeedbankName.Replace(".jalnenex_feedbank", "")
    ' The extension is always appended and the folder always prefixed, so whatever the caller
    ' passes is looked up only inside Feedbanks_Folder_Path.
    Dim FeedbankFullPath As String = Feedbanks_Folder_Path & "\" & FeedbankName & ".jalnenex_feedbank"
    ' A file that does not exist is not an error; the sub just returns.
    If System.IO.File.Exists(FeedbankFullPath) = True Then
        ' Any exception from the delete, such as a locked file or missing permission, is caught
        ' and discarded. The sub returns normally either way, so a caller that needs to know the
        ' file is gone must check for it afterwards.
        Try
            System.IO.File.Delete(FeedbankFullPath)
        Catch ex As Exception

        End Try
    End If
End Sub

''' <summary>
''' Moves one feed bank file into the Corrupted folder and returns "OK" or "ERROR". FeedbankName
''' must include the extension, because the source path is built from it unchanged. The extension is
''' stripped only for the destination, so the moved file has no .jalnenex_feedbank extension.
''' </summary>
Public Function Move_Corrupted_Feedbank(FeedbankName As String) As String
    ' The source path uses the name exactly as passed. "Herd.jalnenex_feedbank" gives
    ' Feedbanks_Folder_Path\Herd.jalnenex_feedbank, while "Herd" gives a path with no extension.
    Dim FeedbankFullPath As String = Feedbanks_Folder_Path & "\" & FeedbankName
    ' The Corrupted folder is built from JALNENEX_dotCattle_FolderPath, not from
    ' Feedbanks_Folder_Path. The two paths are read from separate places and need not share a
    ' root.
    Dim CorruptedFeedbankFolder As String = My.Settings.JALNENEX_dotCattle_FolderPath & "\Feedbanks\Corrupted"
    ' The folder, with any missing parent folders, is created on first use. This line sits outside
    ' the Try, so a failure to create the folder throws to the caller instead of returning
    ' "ERROR".
    If My.Computer.FileSystem.DirectoryExists(CorruptedFeedbankFolder) = False Then My.Computer.FileSystem.CreateDirectory(CorruptedFeedbankFolder)
    ' The extension is stripped for the destination only, using the same case-sensitive,
    ' every-occurrence Replace as Delete_Feedbank. "Herd.jalnenex_feedbank" becomes "Herd".
    FeedbankName = FeedbankName.Replace(".jalnenex_feedbank", "")
    ' For that example the destination is …\Feedbanks\Corrupted\Herd, a file with no extension.
    Dim CorruptedFeedbankPathName As String = CorruptedFeedbankFolder & "\" & FeedbankName
    Try
        ' File.Move throws when the source is missing, the destination already exists or the file
        ' is in use. While an earlier corrupted bank with the same base name is still in
        ' Corrupted, a second one cannot be moved there.
        System.IO.File.Move(FeedbankFullPath, CorruptedFeedbankPathName)
    Catch ex As Exception
        ' The exception's details are dropped, and the caller receives only the string "ERROR".
        Return "ERROR"
    End Try
    ' This is reached only when the move succeeded, so the file is no longer in the feed bank
    ' folder.
    Return "OK"
End Function

#End Region
End Module
