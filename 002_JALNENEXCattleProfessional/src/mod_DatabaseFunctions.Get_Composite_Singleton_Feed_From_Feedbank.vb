' Builds one clsFeed for a single ingredient feed inside a composite by reading its stored values
' from three tables that share the same eight-part key. The key is the composite's name, source,
' source ID and mill ID plus the feed's own name, source, source ID and mill ID, all bound as
' positional parameters by Add_Composite_Feed_Key_Parameters. Caller-supplied identity, price,
' lock and lab metadata go into a Hashtable first. Columns from CompositeFeeds_Chemical, then
' CompositeFeeds_Chemical_II, then CompositeFeeds_DefaultJalnenex are added to that Hashtable in
' turn. The finished table is handed to the clsFeed constructor and the resulting object goes
' through one follow-up calculation before it is returned.
Imports System.Data.OleDb
Imports JALNENEX.cattle_Class_Library
Imports System.Math
Imports Newtonsoft.Json

Partial Module mod_DatabaseFunctions

#Region "Updated 05.08.2019"

    ''' <summary>
    ''' Returns a new clsFeed for the given composite ingredient, or throws ApplicationException if
    ''' any of the three queries fails to execute. Conn must already be open: the function runs its
    ''' commands on it but never opens or closes it. The identity and metadata arguments are copied
    ''' into the feed as given; only the eight key arguments are used to find rows.
    ''' </summary>
    Public Function Get_Composite_Singleton_Feed_From_Feedbank(ByVal Conn As OleDbConnection,
                                                            ByVal CompositeName As String,
                                                            ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String,
                                                            ByVal FeedName As String, ByVal FeedSource As String, ByVal FeedSourceID As String, ByVal FeedMill_ID As String,
                                                             ByVal JALNENEX_Name As String,
                                                             ByVal JALNENEX_SourceID As String,
                                                             ByVal JALNENEX_CreateDate As Date,
                                                             ByVal TAG_ID As String,
                                                             ByVal Alt_ID_1 As String,
                                                             ByVal Alt_ID_2 As String,
                                                             ByVal Alt_ID_3 As String,
                                                             ByVal Alt_ID_4 As String,
                                                             ByVal Product_Type As String, ByVal FeedType As String, ByVal LastUpdateDate As String, ByVal EditedBy As String, ByVal Price_LastUpdateDate As String, ByVal BasePrice As Single,
                                                             ByVal WorkingPrice As Single, ByVal FeedDataSource As String, ByVal Purchased As Boolean, ByVal Unlockable As Boolean,
                                                             ByVal FeedPWD As String, ByVal FeedNotes As String, ByVal FeedLab As String, ByVal FeedLabSampleID As String, ByVal FeedLabSubmissionDate As Date) As clsFeed
        Dim ReturnFeed As clsFeed = Nothing
        ' Holds every value the clsFeed constructor receives, keyed by the names that constructor
        ' reads. Hashtable.Add throws ArgumentException on a key that is already present, so each
        ' key name may be added only once across all three sections below.
        Dim Feed_Specs As Hashtable = New Hashtable
        Dim SQL As String

        'FIRST STATEMENT
        '~~~~~~~~~~~~~~~
        SQL = "SELECT * FROM CompositeFeeds_Chemical WHERE CompositeName = ?" &
                                                " AND Source = ? AND SourceID = ? AND Mill_ID = ?" &
                                                " AND FeedName = ? AND FeedSource = ? AND FeedSourceID = ?" &
                                                " AND FeedMill_ID = ?"
        ' Bound to the caller's connection, so the three queries run one after another on that
        ' same connection.
        Dim Cmd As New OleDbCommand(SQL, Conn)
        ' The SQL uses unnamed "?" placeholders, which OleDb fills strictly in the order
        ' parameters are added; the helper adds them in the same order as the WHERE clause.
        Add_Composite_Feed_Key_Parameters(Cmd, CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID)
        Dim Dr As OleDbDataReader
        Try
            ' Any failure here, such as a closed connection or a missing table or column, is
            ' caught below and re-raised.
            Dr = Cmd.ExecuteReader
        Catch ex As Exception
            ' Rethrows with a localized prefix from the RM resource lookup followed by the
            ' provider's message; only the message text is carried over, not the original
            ' exception object.
            Throw New ApplicationException(RM.GetString("Retrieve Feed Error") & ":  " & ex.Message)
        End Try

        ' These four keys hold the ingredient feed's own identity, so "Source", "SourceID" and
        ' "Mill_ID" receive FeedSource, FeedSourceID and FeedMill_ID, not the composite's Source,
        ' SourceID and Mill_ID arguments.
        Feed_Specs.Add("FeedName", FeedName)
        Feed_Specs.Add("Source", FeedSource)
        Feed_Specs.Add("SourceID", FeedSourceID)
        Feed_Specs.Add("Mill_ID", FeedMill_ID)

        'Names
        Feed_Specs.Add("JALNENEX_Name", JALNENEX_Name)
        Feed_Specs.Add("JALNENEX_SourceID", JALNENEX_SourceID)
        ' Stored as a boxed Date, while LastUpdateDate and Price_LastUpdateDate below are stored
        ' as the strings the caller passed, so the two kinds of date keys arrive in clsFeed with
        ' different types.
        Feed_Specs.Add("JALNENEX_CreateDate", JALNENEX_CreateDate)
        Feed_Specs.Add("TAG_ID", TAG_ID)
        Feed_Specs.Add("Alt_ID_1", Alt_ID_1)
        Feed_Specs.Add("Alt_ID_2", Alt_ID_2)
        Feed_Specs.Add("Alt_ID_3", Alt_ID_3)
        Feed_Specs.Add("Alt_ID_4", Alt_ID_4)

        Feed_Specs.Add("Product_Type", Product_Type)
        Feed_Specs.Add("FeedType", FeedType)
        Feed_Specs.Add("LastUpdateDate", LastUpdateDate)
        Feed_Specs.Add("EditedBy", EditedBy)

        ' BasePrice and WorkingPrice are stored as Single values exactly as passed; no lookup or
        ' recalculation of price happens in this function.
        Feed_Specs.Add("BasePrice", BasePrice)
        Feed_Specs.Add("WorkingPrice", WorkingPrice)
        Feed_Specs.Add("Price_LastUpdateDate", Price_LastUpdateDate)
        Feed_Specs.Add("FeedDataSource", FeedDataSource)

        Feed_Specs.Add("Purchased", Purchased)
        Feed_Specs.Add("Unlockable", Unlockable)
        ' The caller's FeedPWD is stored under the key "Password", so the key name here differs
        ' from the parameter name.
        Feed_Specs.Add("Password", FeedPWD)
        Feed_Specs.Add("Notes", FeedNotes)
        Feed_Specs.Add("Lab", FeedLab)
        Feed_Specs.Add("LabSampleID", FeedLabSampleID)
        Feed_Specs.Add("LabSubmissionDate", FeedLabSubmissionDate)

        ' The key is expected to match at most one row. With zero rows the loop body never runs,
        ' and every chemical key is simply missing from Feed_Specs. With two or more rows the
        ' second pass fails on the first Add ("DM") with an ArgumentException that is not caught
        ' here.
        While Dr.Read
            ' Dr.Item returns an Object; a NULL column comes back as DBNull.Value and is stored
            ' as-is, so converting or defaulting such values is left to clsFeed.
            Feed_Specs.Add("DM", Dr.Item("DM"))
            Feed_Specs.Add("Conc", Dr.Item("Conc"))
            Feed_Specs.Add("Forage", Dr.Item("Forage"))
            Feed_Specs.Add("CP", Dr.Item("CP"))
            Feed_Specs.Add("SP", Dr.Item("SP"))
            Feed_Specs.Add("NPN", Dr.Item("NPN"))
            Feed_Specs.Add("ADIP", Dr.Item("ADIP"))
            Feed_Specs.Add("NDIP", Dr.Item("NDIP"))
            Feed_Specs.Add("NFC", Dr.Item("NFC"))
            Feed_Specs.Add("Acetic", Dr.Item("Acetic"))
            Feed_Specs.Add("Propionic", Dr.Item("Propionic"))
            Feed_Specs.Add("Butyric", Dr.Item("Butyric"))
            Feed_Specs.Add("Lactic", Dr.Item("Lactic"))
            Feed_Specs.Add("OtherOAs", Dr.Item("OtherOAs"))
            Feed_Specs.Add("Sugar", Dr.Item("Sugar"))
            Feed_Specs.Add("Starch", Dr.Item("Starch"))
            Feed_Specs.Add("SolFiber", Dr.Item("SolFiber"))
            Feed_Specs.Add("ADF", Dr.Item("ADF"))
            Feed_Specs.Add("NDF", Dr.Item("NDF"))
            Feed_Specs.Add("peNDF", Dr.Item("peNDF"))
            Feed_Specs.Add("Lignin", Dr.Item("Lignin"))
            Feed_Specs.Add("Ash", Dr.Item("Ash"))
            Feed_Specs.Add("L1_RUP_1X", Dr.Item("L1_RUP_1X"))
            Feed_Specs.Add("Met", Dr.Item("Met"))
            Feed_Specs.Add("Lys", Dr.Item("Lys"))
            Feed_Specs.Add("Arg", Dr.Item("Arg"))
            Feed_Specs.Add("Thr", Dr.Item("Thr"))
            Feed_Specs.Add("Leu", Dr.Item("Leu"))
            Feed_Specs.Add("Ile", Dr.Item("Ile"))
            Feed_Specs.Add("Val", Dr.Item("Val"))
            Feed_Specs.Add("His", Dr.Item("His"))
            Feed_Specs.Add("Phe", Dr.Item("Phe"))
            Feed_Specs.Add("Trp", Dr.Item("Trp"))
            ' Leucine, Isoleucine and Valine are read from their own columns in addition to Leu,
            ' Ile and Val above; both sets are copied unchanged and neither is derived from the
            ' other.
            Feed_Specs.Add("Leucine", Dr.Item("Leucine"))
            Feed_Specs.Add("Isoleucine", Dr.Item("Isoleucine"))
            Feed_Specs.Add("Valine", Dr.Item("Valine"))

            Feed_Specs.Add("EE", Dr.Item("EE"))
            Feed_Specs.Add("TFA_EE", Dr.Item("TFA_EE"))
            Feed_Specs.Add("TFA_DM", Dr.Item("TFA_DM"))
            Feed_Specs.Add("Glycerol", Dr.Item("Glycerol"))
            Feed_Specs.Add("Pigment", Dr.Item("Pigment"))
            Feed_Specs.Add("C12_0", Dr.Item("C12_0"))
            Feed_Specs.Add("C14_0", Dr.Item("C14_0"))
            Feed_Specs.Add("C16_0", Dr.Item("C16_0"))
            Feed_Specs.Add("C16_1", Dr.Item("C16_1"))
            Feed_Specs.Add("C18_0", Dr.Item("C18_0"))
            Feed_Specs.Add("C18_1_Trans", Dr.Item("C18_1_Trans"))
            Feed_Specs.Add("C18_1_Cis", Dr.Item("C18_1_Cis"))
            Feed_Specs.Add("C18_2", Dr.Item("C18_2"))
            Feed_Specs.Add("C18_3", Dr.Item("C18_3"))
            Feed_Specs.Add("C18_4", Dr.Item("C18_4"))
            Feed_Specs.Add("DHA", Dr.Item("DHA"))
            Feed_Specs.Add("EPA", Dr.Item("EPA"))
            Feed_Specs.Add("DPA", Dr.Item("DPA"))
            Feed_Specs.Add("OtherLipid", Dr.Item("OtherLipid"))

            Feed_Specs.Add("Ca", Dr.Item("Ca"))
            Feed_Specs.Add("P", Dr.Item("P"))
            Feed_Specs.Add("Mg", Dr.Item("Mg"))
            Feed_Specs.Add("K", Dr.Item("K"))
            Feed_Specs.Add("S", Dr.Item("S"))
            Feed_Specs.Add("Na", Dr.Item("Na"))
            Feed_Specs.Add("Cl", Dr.Item("Cl"))
            Feed_Specs.Add("Fe", Dr.Item("Fe"))
            Feed_Specs.Add("Zn", Dr.Item("Zn"))
            Feed_Specs.Add("Cu", Dr.Item("Cu"))
            Feed_Specs.Add("Mn", Dr.Item("Mn"))
            Feed_Specs.Add("Se", Dr.Item("Se"))
            Feed_Specs.Add("Co", Dr.Item("Co"))
            Feed_Specs.Add("I", Dr.Item("I"))
            Feed_Specs.Add("VitA", Dr.Item("VitA"))
            Feed_Specs.Add("VitD", Dr.Item("VitD"))
            Feed_Specs.Add("VitE", Dr.Item("VitE"))

            Feed_Specs.Add("Monensin", Dr.Item("Monensin"))
            Feed_Specs.Add("Lasalocid", Dr.Item("Lasalocid"))
            Feed_Specs.Add("Decoquinate", Dr.Item("Decoquinate"))
            Feed_Specs.Add("Yeast", Dr.Item("Yeast"))
            Feed_Specs.Add("Beta_Agonist", Dr.Item("Beta_Agonist"))
            Feed_Specs.Add("Virginiamycin", Dr.Item("Virginiamycin"))
            Feed_Specs.Add("Aureomycin", Dr.Item("Aureomycin"))
            Feed_Specs.Add("Chlortetracycline", Dr.Item("Chlortetracycline"))
            Feed_Specs.Add("Oxytetracycline", Dr.Item("Oxytetracycline"))
            Feed_Specs.Add("Salinomycin", Dr.Item("Salinomycin"))
            Feed_Specs.Add("Zinc_Bacitracin", Dr.Item("Zinc_Bacitracin"))
            Feed_Specs.Add("Niacin", Dr.Item("Niacin"))
            Feed_Specs.Add("Biotin", Dr.Item("Biotin"))
            Feed_Specs.Add("Choline", Dr.Item("Choline"))
            Feed_Specs.Add("Chromium", Dr.Item("Chromium"))
            ' For the organic trace minerals the Hashtable key differs from the column name (for
            ' example column Organic_Chromium becomes key Org_Chromium). Renaming either side must
            ' keep this mapping in step with what clsFeed reads.
            Feed_Specs.Add("Org_Chromium", Dr.Item("Organic_Chromium"))
            Feed_Specs.Add("Org_Zinc", Dr.Item("Organic_Zinc"))
            Feed_Specs.Add("Org_Copper", Dr.Item("Organic_Copper"))
            Feed_Specs.Add("Org_Manganese", Dr.Item("Organic_Manganese"))
            Feed_Specs.Add("Org_Selenium", Dr.Item("Organic_Selenium"))
            Feed_Specs.Add("Org_Cobalt", Dr.Item("Organic_Cobalt"))
            Feed_Specs.Add("Enzymes", Dr.Item("Enzymes"))
            Feed_Specs.Add("Toxin_Binders", Dr.Item("Toxin_Binders"))
            Feed_Specs.Add("Flavor", Dr.Item("Flavor"))

            'v.6.5 Rate fields
            Feed_Specs.Add("CHO_A1_kd", Dr.Item("CHO_A1_kd"))
            Feed_Specs.Add("CHO_A2_kd", Dr.Item("CHO_A2_kd"))
            Feed_Specs.Add("CHO_A3_kd", Dr.Item("CHO_A3_kd"))
            Feed_Specs.Add("CHO_A4_kd", Dr.Item("CHO_A4_kd"))
            Feed_Specs.Add("CHO_B1_kd", Dr.Item("CHO_B1_kd"))
            Feed_Specs.Add("CHO_B2_kd", Dr.Item("CHO_B2_kd"))
            Feed_Specs.Add("CHO_B3_kd", Dr.Item("CHO_B3_kd"))
            Feed_Specs.Add("CHO_C_kd", Dr.Item("CHO_C_kd"))
            Feed_Specs.Add("Prot_A_kd", Dr.Item("Prot_A_kd"))
            Feed_Specs.Add("Prot_B1_kd", Dr.Item("Prot_B1_kd"))
            Feed_Specs.Add("Prot_B2_kd", Dr.Item("Prot_B2_kd"))
            Feed_Specs.Add("Prot_B3_kd", Dr.Item("Prot_B3_kd"))
            Feed_Specs.Add("Prot_C_kd", Dr.Item("Prot_C_kd"))
            Feed_Specs.Add("LipolysisRate", Dr.Item("LipolysisRate"))
            ' Added together with the rate constants from the same row, so it is present only when
            ' the first table has a matching row.
            Feed_Specs.Add("AdjFactor", Dr.Item("AdjFactor"))

            'v.6.5 ID fields
            Feed_Specs.Add("CHO_A1_ID", Dr.Item("CHO_A1_ID"))
            Feed_Specs.Add("CHO_A2_ID", Dr.Item("CHO_A2_ID"))
            Feed_Specs.Add("CHO_A3_ID", Dr.Item("CHO_A3_ID"))
            Feed_Specs.Add("CHO_A4_ID", Dr.Item("CHO_A4_ID"))
            Feed_Specs.Add("CHO_B1_ID", Dr.Item("CHO_B1_ID"))
            Feed_Specs.Add("CHO_B2_ID", Dr.Item("CHO_B2_ID"))
            Feed_Specs.Add("CHO_B3_ID", Dr.Item("CHO_B3_ID"))
            Feed_Specs.Add("CHO_C_ID", Dr.Item("CHO_C_ID"))
            Feed_Specs.Add("Prot_A_ID", Dr.Item("Prot_A_ID"))
            Feed_Specs.Add("Prot_B1_ID", Dr.Item("Prot_B1_ID"))
            Feed_Specs.Add("Prot_B2_ID", Dr.Item("Prot_B2_ID"))
            Feed_Specs.Add("Prot_B3_ID", Dr.Item("Prot_B3_ID"))
            Feed_Specs.Add("Prot_C_ID", Dr.Item("Prot_C_ID"))
            Feed_Specs.Add("Fat_ID", Dr.Item("Fat_ID"))
            Feed_Specs.Add("C12_0_ID", Dr.Item("C12_0_ID"))
            Feed_Specs.Add("C14_0_ID", Dr.Item("C14_0_ID"))
            Feed_Specs.Add("C16_0_ID", Dr.Item("C16_0_ID"))
            Feed_Specs.Add("C16_1_ID", Dr.Item("C16_1_ID"))
            Feed_Specs.Add("C18_0_ID", Dr.Item("C18_0_ID"))
            Feed_Specs.Add("C18_1_Trans_ID", Dr.Item("C18_1_Trans_ID"))
            Feed_Specs.Add("C18_1_Cis_ID", Dr.Item("C18_1_Cis_ID"))
            Feed_Specs.Add("C18_2_ID", Dr.Item("C18_2_ID"))
            Feed_Specs.Add("C18_3_ID", Dr.Item("C18_3_ID"))
            Feed_Specs.Add("C18_4_ID", Dr.Item("C18_4_ID"))
            Feed_Specs.Add("DHA_ID", Dr.Item("DHA_ID"))
            Feed_Specs.Add("EPA_ID", Dr.Item("EPA_ID"))
            Feed_Specs.Add("DPA_ID", Dr.Item("DPA_ID"))
            Feed_Specs.Add("OtherLipid_ID", Dr.Item("OtherLipid_ID"))

            'v.6.5 BioAvailability fields
            Feed_Specs.Add("Ca_BioAvail", Dr.Item("Ca_BioAvail"))
            Feed_Specs.Add("P_BioAvail", Dr.Item("P_BioAvail"))
            Feed_Specs.Add("Mg_BioAvail", Dr.Item("Mg_BioAvail"))
            Feed_Specs.Add("K_BioAvail", Dr.Item("K_BioAvail"))
            Feed_Specs.Add("S_BioAvail", Dr.Item("S_BioAvail"))
            Feed_Specs.Add("Na_BioAvail", Dr.Item("Na_BioAvail"))
            Feed_Specs.Add("Cl_BioAvail", Dr.Item("Cl_BioAvail"))
            Feed_Specs.Add("Fe_BioAvail", Dr.Item("Fe_BioAvail"))
            Feed_Specs.Add("Zn_BioAvail", Dr.Item("Zn_BioAvail"))
            Feed_Specs.Add("Cu_BioAvail", Dr.Item("Cu_BioAvail"))
            Feed_Specs.Add("Mn_BioAvail", Dr.Item("Mn_BioAvail"))
            Feed_Specs.Add("Se_BioAvail", Dr.Item("Se_BioAvail"))
            Feed_Specs.Add("Co_BioAvail", Dr.Item("Co_BioAvail"))
            Feed_Specs.Add("I_BioAvail", Dr.Item("I_BioAvail"))
            Feed_Specs.Add("VitA_BioAvail", Dr.Item("VitA_BioAvail"))
            Feed_Specs.Add("VitD_BioAvail", Dr.Item("VitD_BioAvail"))
            Feed_Specs.Add("VitE_BioAvail", Dr.Item("VitE_BioAvail"))

            'v.6.6 DCAD fields
            Feed_Specs.Add("Inputted_DCAD1", Dr.Item("Inputted_DCAD1"))
            Feed_Specs.Add("Inputted_DCAD2", Dr.Item("Inputted_DCAD2"))
            ' Last column read from the first table. Any column named in this loop that is missing
            ' from the table makes Dr.Item throw, and that error is not wrapped like the
            ' ExecuteReader failure.
            Feed_Specs.Add("NEl_3X", Dr.Item("NEl_3X"))
        End While
        ' The reader must be closed before the next ExecuteReader runs on the same connection.
        ' Without this, the second query can fail while this reader is still open.
        Dr.Close()

        'SECOND STATEMENT
        '~~~~~~~~~~~~~~~~
        SQL = "SELECT * FROM CompositeFeeds_Chemical_II WHERE CompositeName = ?" &
                                        " AND Source = ? AND SourceID = ? AND Mill_ID = ?" &
                                        " AND FeedName = ? AND FeedSource = ? AND FeedSourceID = ?" &
                                        " AND FeedMill_ID = ?"
        ' A fresh command is built instead of reusing Cmd. Reusing it would add a second set of
        ' eight parameters to a collection that already holds eight, which would no longer match
        ' the eight placeholders.
        Cmd = New OleDbCommand(SQL, Conn)
        Add_Composite_Feed_Key_Parameters(Cmd, CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID)
        Try
            ' Dr is reused for the second result set; the previous reader was closed above.
            Dr = Cmd.ExecuteReader
        Catch ex As Exception
            Throw New ApplicationException(RM.GetString("Retrieve Feed Error") & ":  " & ex.Message)
        End Try

        ' The same single-row rule applies here. Every key name in this loop must also differ from
        ' all keys added earlier; a repeat such as a second "Salt" or "CP" would throw as soon as
        ' this row is read.
        While Dr.Read
            Feed_Specs.Add("RUP", Dr.Item("RUP"))
            Feed_Specs.Add("Urea", Dr.Item("Urea"))
            Feed_Specs.Add("Vegetable_Fat", Dr.Item("Vegetable_Fat"))
            Feed_Specs.Add("Animal_Protein", Dr.Item("Animal_Protein"))
            Feed_Specs.Add("Inputted_NEg", Dr.Item("Inputted_NEg"))
            Feed_Specs.Add("Inputted_NEm", Dr.Item("Inputted_NEm"))
            Feed_Specs.Add("Inputted_TDN", Dr.Item("Inputted_TDN"))
            Feed_Specs.Add("Salt", Dr.Item("Salt"))
            Feed_Specs.Add("Organic_Fe", Dr.Item("Organic_Fe"))
            Feed_Specs.Add("Carotene", Dr.Item("Carotene"))
            Feed_Specs.Add("Beta_Carotene", Dr.Item("Beta_Carotene"))
            Feed_Specs.Add("Thiamine", Dr.Item("Thiamine"))

            Feed_Specs.Add("Amprolium", Dr.Item("Amprolium"))
            Feed_Specs.Add("Bambermycin", Dr.Item("Bambermycin"))
            Feed_Specs.Add("Fenbendazole", Dr.Item("Fenbendazole"))
            Feed_Specs.Add("MGA", Dr.Item("MGA"))
            Feed_Specs.Add("Neomycin_Base", Dr.Item("Neomycin_Base"))
            Feed_Specs.Add("Rabon", Dr.Item("Rabon"))
            Feed_Specs.Add("Rumatel", Dr.Item("Rumatel"))
            Feed_Specs.Add("Tylosin", Dr.Item("Tylosin"))
            Feed_Specs.Add("Tilmicosin", Dr.Item("Tilmicosin"))
            Feed_Specs.Add("EDDI", Dr.Item("EDDI"))
            Feed_Specs.Add("Altosid", Dr.Item("Altosid"))
            Feed_Specs.Add("Clarifly", Dr.Item("Clarifly"))
            Feed_Specs.Add("Zilpaterol", Dr.Item("Zilpaterol"))

            Feed_Specs.Add("Natural_Vit_E", Dr.Item("Natural_Vit_E"))
            Feed_Specs.Add("TSI", Dr.Item("TSI"))
            Feed_Specs.Add("Gosypol", Dr.Item("Gosypol"))
            Feed_Specs.Add("Molybdenum", Dr.Item("Molybdenum"))

            Feed_Specs.Add("Aflatoxin_B1", Dr.Item("Aflatoxin_B1"))
            Feed_Specs.Add("Aflatoxin_B2", Dr.Item("Aflatoxin_B2"))
            Feed_Specs.Add("Aflatoxin_G1", Dr.Item("Aflatoxin_G1"))
            Feed_Specs.Add("Aflatoxin_G2", Dr.Item("Aflatoxin_G2"))
            Feed_Specs.Add("Vomitoxin", Dr.Item("Vomitoxin"))
            Feed_Specs.Add("DON_3_Acetyl", Dr.Item("DON_3_Acetyl"))
            Feed_Specs.Add("DON_15_Acetyl", Dr.Item("DON_15_Acetyl"))
            Feed_Specs.Add("Zearalenone", Dr.Item("Zearalenone"))
            Feed_Specs.Add("Ochratoxin", Dr.Item("Ochratoxin"))
            Feed_Specs.Add("T2", Dr.Item("T2"))

            Feed_Specs.Add("Fumonisin_B1", Dr.Item("Fumonisin_B1"))
            Feed_Specs.Add("Fumonisin_B2", Dr.Item("Fumonisin_B2"))
            Feed_Specs.Add("Fumonisin_B3", Dr.Item("Fumonisin_B3"))

            Feed_Specs.Add("Mold", Dr.Item("Mold"))
            Feed_Specs.Add("Ergot", Dr.Item("Ergot"))
            Feed_Specs.Add("Slaframine", Dr.Item("Slaframine"))
            Feed_Specs.Add("Patulin", Dr.Item("Patulin"))
            Feed_Specs.Add("Citrinin", Dr.Item("Citrinin"))

            ' P_Avail is a separate column and key from P_BioAvail in the first table; both are
            ' stored independently.
            Feed_Specs.Add("P_Avail", Dr.Item("P_Avail"))
            Feed_Specs.Add("uNDF", Dr.Item("uNDF"))
            Feed_Specs.Add("dNDF_x", Dr.Item("dNDF_x"))
            Feed_Specs.Add("dStarch2", Dr.Item("dStarch2"))
            Feed_Specs.Add("dStarch7", Dr.Item("dStarch7"))

            ' These columns are copied without any conversion; whatever relation links the hour
            ' setting to the 12- to 240-hour digestibility values is not applied in this function.
            Feed_Specs.Add("dNDF_In_Vitro_Hours", Dr.Item("dNDF_In_Vitro_Hours"))
            Feed_Specs.Add("uNDF_For_CHO_C", Dr.Item("uNDF_For_CHO_C"))
            Feed_Specs.Add("dNDF_12HR", Dr.Item("dNDF_12HR"))
            Feed_Specs.Add("dNDF_30HR", Dr.Item("dNDF_30HR"))
            Feed_Specs.Add("dNDF_72HR", Dr.Item("dNDF_72HR"))
            Feed_Specs.Add("dNDF_120HR", Dr.Item("dNDF_120HR"))
            Feed_Specs.Add("dNDF_240HR", Dr.Item("dNDF_240HR"))

            Feed_Specs.Add("Use_UN_Ross", Dr.Item("Use_UN_Ross"))
            Feed_Specs.Add("RUN_Ross", Dr.Item("RUN_Ross"))
            Feed_Specs.Add("IUN_Ross", Dr.Item("IUN_Ross"))
            Feed_Specs.Add("CP_NPN", Dr.Item("CP_NPN"))

            Feed_Specs.Add("BMD", Dr.Item("BMD"))
            Feed_Specs.Add("Sulfamethazine", Dr.Item("Sulfamethazine"))
            Feed_Specs.Add("Laidlomycin", Dr.Item("Laidlomycin"))
            Feed_Specs.Add("Poloxalene", Dr.Item("Poloxalene"))
            Feed_Specs.Add("Ractopamine", Dr.Item("Ractopamine"))

            Feed_Specs.Add("Menadione", Dr.Item("Menadione"))
            Feed_Specs.Add("Vit_C", Dr.Item("Vit_C"))
            Feed_Specs.Add("Riboflavin", Dr.Item("Riboflavin"))
            Feed_Specs.Add("PantothenicAcid", Dr.Item("PantothenicAcid"))
            Feed_Specs.Add("Pyridoxine", Dr.Item("Pyridoxine"))
            Feed_Specs.Add("FolicAcid", Dr.Item("FolicAcid"))
            Feed_Specs.Add("Vit_B12", Dr.Item("Vit_B12"))

            ' The calibration flags are copied as stored; nothing in this function reads them.
            Feed_Specs.Add("Calibrate_Starch", Dr.Item("Calibrate_Starch"))
            Feed_Specs.Add("Calibrate_Fiber", Dr.Item("Calibrate_Fiber"))

            'v.6.5 Genuine Protein fields
            Feed_Specs.Add("GPN", Dr.Item("GPN"))
            ' Last column read from the second table; both protein fields come from the same row
            ' as everything else in this loop.
            Feed_Specs.Add("FPN", Dr.Item("FPN"))

        End While
        ' Closed for the same reason as the first reader, before the third query uses the
        ' connection.
        Dr.Close()

        'THIRD STATEMENT
        '~~~~~~~~~~~~~~~
        SQL = "SELECT * FROM CompositeFeeds_DefaultJalnenex WHERE CompositeName = ?" &
                                        " AND Source = ? AND SourceID = ? AND Mill_ID = ?" &
                                        " AND FeedName = ? AND FeedSource = ? AND FeedSourceID = ?" &
                                        " AND FeedMill_ID = ?"
        ' Third query on the same key, reading the optimization limits and default amounts stored
        ' for this ingredient within the composite.
        Cmd = New OleDbCommand(SQL, Conn)
        Add_Composite_Feed_Key_Parameters(Cmd, CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID)
        Try
            Dr = Cmd.ExecuteReader
        Catch ex As Exception
            Throw New ApplicationException(RM.GetString("Retrieve Feed Error") & ":  " & ex.Message)
        End Try

        'Optimization Defaults
        While Dr.Read
            ' Each value comes in as an Object, possibly DBNull.Value. If no row matches, none of
            ' the twenty optimization keys exists and clsFeed gets only the keys from the earlier
            ' sections.
            Feed_Specs.Add("MinCompAmt", Dr.Item("MinCompAmt"))
            Feed_Specs.Add("MaxCompAmt", Dr.Item("MaxCompAmt"))
            Feed_Specs.Add("LDC_DefaultAmt", Dr.Item("LDC_DefaultAmt"))
            Feed_Specs.Add("LBC_DefaultAmt", Dr.Item("LBC_DefaultAmt"))
            Feed_Specs.Add("DC_DefaultAmt", Dr.Item("DC_DefaultAmt"))
            Feed_Specs.Add("RH_DefaultAmt", Dr.Item("RH_DefaultAmt"))
            Feed_Specs.Add("GF_DefaultAmt", Dr.Item("GF_DefaultAmt"))
            Feed_Specs.Add("DP_DefaultAmt", Dr.Item("DP_DefaultAmt"))
            Feed_Specs.Add("LDC_Opt_Min", Dr.Item("LDC_Opt_Min"))
            Feed_Specs.Add("LDC_Opt_Max", Dr.Item("LDC_Opt_Max"))
            Feed_Specs.Add("LBC_Opt_Min", Dr.Item("LBC_Opt_Min"))
            Feed_Specs.Add("LBC_Opt_Max", Dr.Item("LBC_Opt_Max"))
            Feed_Specs.Add("DC_Opt_Min", Dr.Item("DC_Opt_Min"))
            Feed_Specs.Add("DC_Opt_Max", Dr.Item("DC_Opt_Max"))
            Feed_Specs.Add("RH_Opt_Min", Dr.Item("RH_Opt_Min"))
            Feed_Specs.Add("RH_Opt_Max", Dr.Item("RH_Opt_Max"))
            Feed_Specs.Add("GF_Opt_Min", Dr.Item("GF_Opt_Min"))
            Feed_Specs.Add("GF_Opt_Max", Dr.Item("GF_Opt_Max"))
            Feed_Specs.Add("DP_Opt_Min", Dr.Item("DP_Opt_Min"))
            Feed_Specs.Add("DP_Opt_Max", Dr.Item("DP_Opt_Max"))
        End While
        ' Closing this reader leaves the connection free for the caller; no command or reader from
        ' this function stays open after it returns.
        Dr.Close()

        ' Built only after all three tables have been merged, so the constructor sees the complete
        ' Hashtable. Compute_CHO_B3_kd then runs on this finished object and must stay after
        ' construction, because it operates on ReturnFeed rather than on Feed_Specs.
        ReturnFeed = New clsFeed(Feed_Specs)

        'CALCULATE ANY FEED VALUES that are NOT stored in Feedbank (stand-alone feed--DataGrid will handle ratio values for composite feeds)
        'v.6.5 Calculations
        Compute_CHO_B3_kd(ReturnFeed)

        'Can't init PeptideFeed object here...because only have access to one FeedName + other FeedBank Names.  I NEED 2 sets of FeedNames (Peptides + Base Feed).

        Return ReturnFeed

    End Function

    ''' <summary>
    ''' Adds the eight key values to Cmd in the exact order of the placeholders shared by all three
    ''' queries: composite name, composite source, source ID, mill ID, then feed name, feed source,
    ''' feed source ID, feed mill ID. Swapping two lines would silently bind values to the wrong
    ''' columns, because OleDb ignores the parameter names given here.
    ''' </summary>
    Private Sub Add_Composite_Feed_Key_Parameters(ByVal Cmd As OleDbCommand,
                                                  ByVal CompositeName As String,
                                                  ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String,
                                                  ByVal FeedName As String, ByVal FeedSource As String, ByVal FeedSourceID As String, ByVal FeedMill_ID As String)
        ' If(x, "") turns a Nothing argument into an empty string, so a missing value is sent as
        ' an empty text value rather than leaving the parameter unset. The query then matches rows
        ' whose column holds an empty string, not rows where it is NULL.
        Cmd.Parameters.AddWithValue("CompositeName", If(CompositeName, ""))
        Cmd.Parameters.AddWithValue("Source", If(Source, ""))
        Cmd.Parameters.AddWithValue("SourceID", If(SourceID, ""))
        Cmd.Parameters.AddWithValue("Mill_ID", If(Mill_ID, ""))
        Cmd.Parameters.AddWithValue("FeedName", If(FeedName, ""))
        Cmd.Parameters.AddWithValue("FeedSource", If(FeedSource, ""))
        Cmd.Parameters.AddWithValue("FeedSourceID", If(FeedSourceID, ""))
        ' Must remain the last parameter added because FeedMill_ID is the final placeholder in
        ' each WHERE clause.
        Cmd.Parameters.AddWithValue("FeedMill_ID", If(FeedMill_ID, ""))
    End Sub

#End Region

End Module
