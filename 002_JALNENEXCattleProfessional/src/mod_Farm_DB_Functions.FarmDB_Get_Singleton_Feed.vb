' Loads one feed's full record by gathering every value into a single Hashtable and passing that
' to the clsFeed constructor. The caller supplies the identity, pricing, inventory and edit fields
' as arguments. The rest comes from six tables (FarmFeeds, FeedData1, Default_Opt_and_Amounts,
' FeedData2, FeedData3 and FeedData4), each queried with the same four-part key of feed name,
' source, source ID and mill ID. Each query reads the first matching row and copies named columns
' into the table, using the column name as the key. A lock flag is derived from the supplied
' password. After the object is built, the inventory values are applied to it again through
' Set_WFO_Values.
Option Explicit On

Imports JALNENEX.Cattle_Class_Library
Imports System.Data.OleDb

Partial Module mod_Farm_DB_Functions


    ''' <summary>
    ''' CN must already be open when this is called: the function only creates commands on it and
    ''' never opens or closes it. Every one of the six tables must hold a row for the given key. If
    ''' one does not, the first column read on that reader throws, the Finally block closes the
    ''' reader, and the exception reaches the caller without a clsFeed being built.
    ''' </summary>
    Public Function FarmDB_Get_Singleton_Feed(ByVal FeedName As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, _
                            ByVal PWD As String, ByVal Unlockable As Boolean, ByVal WorkingPrice As Single, ByVal IndependentWorkingPrice As Boolean, _
                            ByVal LastUpdateDate As Date, ByVal LastEditedBy As String, ByVal Price_LastUpdateDate As Date, _
                            ByVal InventoryAmount As Single, ByVal InventoryDays As Integer, ByVal ShrinkPercentage As Single, _
                            ByVal MinPercentageUsed As Single, ByVal Notes As String, ByVal CN As OleDbConnection) As clsFeed

        ' The keys in this Hashtable are the names the clsFeed constructor receives. Hashtable.Add
        ' throws ArgumentException on a repeated key, so any column added below must use a name
        ' that is not already present. That includes the caller-supplied entries here, such as
        ' Password and EditedBy.
        Dim Feed_Data As New Hashtable
        Feed_Data.Add("FeedName", FeedName)
        Feed_Data.Add("Source", Source)
        Feed_Data.Add("SourceID", SourceID)
        Feed_Data.Add("Mill_ID", Mill_ID)
        Feed_Data.Add("Unlockable", Unlockable)
        ' The password is stored under the key Password rather than PWD, and the lock check
        ' further down reads it back from this key.
        Feed_Data.Add("Password", PWD)
        ' Values keep the types from the signature (Single, Boolean, Date, Integer) as boxed
        ' objects; nothing is converted to a string.
        Feed_Data.Add("WorkingPrice", WorkingPrice)
        Feed_Data.Add("IndependentWorkingPrice", IndependentWorkingPrice)
        Feed_Data.Add("LastUpdateDate", LastUpdateDate)
        Feed_Data.Add("EditedBy", LastEditedBy)
        Feed_Data.Add("Price_LastUpdateDate", Price_LastUpdateDate)
        Feed_Data.Add("InventoryAmount", InventoryAmount)
        Feed_Data.Add("InventoryDays", InventoryDays)
        Feed_Data.Add("ShrinkPercentage", ShrinkPercentage)
        Feed_Data.Add("MinPercentageUsed", MinPercentageUsed)
        Feed_Data.Add("Notes", Notes)

        Dim StrCmd As String
        ' Rdr is declared outside Try and starts as Nothing, so the Finally block can test it even
        ' when the first ExecuteReader fails before any reader exists.
        Dim Rdr As OleDb.OleDbDataReader = Nothing
        Try
        ' OleDb ignores parameter names and binds values to the ? markers by position. The four
        ' AddWithValue calls must therefore stay in the order FeedName, Source, SourceID, Mill_ID
        ' to match the WHERE clause, and the same holds for every query below.
        StrCmd = "SELECT * FROM FarmFeeds WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        Dim CMD As New OleDb.OleDbCommand(StrCmd, CN)
        ' If(x, "") turns a Nothing argument into an empty string, so a null key part matches rows
        ' whose column holds an empty string. A row holding NULL in that column is not matched,
        ' because = ? never equals NULL. The Hashtable entries above keep the original Nothing.
        CMD.Parameters.AddWithValue("FeedName", If(FeedName, ""))
        CMD.Parameters.AddWithValue("Source", If(Source, ""))
        CMD.Parameters.AddWithValue("SourceID", If(SourceID, ""))
        CMD.Parameters.AddWithValue("Mill_ID", If(Mill_ID, ""))
        Rdr = CMD.ExecuteReader
        ' Only the first row the reader returns is used; if the key matches several rows, the
        ' others are ignored.
        Rdr.Read()
        ' Values are copied exactly as the reader returns them, so a NULL column is stored as
        ' DBNull.Value rather than Nothing. Reading by column name throws IndexOutOfRangeException
        ' if the column is renamed or dropped from the table.
        Feed_Data.Add("JALNENEX_Name", Rdr("JALNENEX_Name"))
        Feed_Data.Add("JALNENEX_SourceID", Rdr("JALNENEX_SourceID"))
        Feed_Data.Add("JALNENEX_CreateDate", Rdr("JALNENEX_CreateDate"))
        Feed_Data.Add("TAG_ID", Rdr("TAG_ID"))
        Feed_Data.Add("Alt_ID_1", Rdr("Alt_ID_1"))
        Feed_Data.Add("Alt_ID_2", Rdr("Alt_ID_2"))
        Feed_Data.Add("Alt_ID_3", Rdr("Alt_ID_3"))
        Feed_Data.Add("Alt_ID_4", Rdr("Alt_ID_4"))
        Feed_Data.Add("Product_Type", Rdr("Product_Type"))
        ' Each reader is closed before Rdr is pointed at the next one, because the Finally block
        ' can only close whichever reader Rdr holds last. Dropping one of these Close calls would
        ' leave the earlier reader open on CN.
        Rdr.Close()

        StrCmd = "SELECT * FROM FeedData1 WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        ' A new command is created for each table instead of reusing the old one, so each query
        ' starts with an empty parameter list and gets exactly four positional values.
        CMD = New OleDb.OleDbCommand(StrCmd, CN)
        CMD.Parameters.AddWithValue("FeedName", If(FeedName, ""))
        CMD.Parameters.AddWithValue("Source", If(Source, ""))
        CMD.Parameters.AddWithValue("SourceID", If(SourceID, ""))
        CMD.Parameters.AddWithValue("Mill_ID", If(Mill_ID, ""))
        Rdr = CMD.ExecuteReader
        Rdr.Read()

        Feed_Data.Add("FeedType", Rdr("FeedType"))
        Feed_Data.Add("VaryDM", Rdr("VaryDM"))
        Feed_Data.Add("BasePrice", Rdr("BasePrice"))
        Feed_Data.Add("Purchased", Rdr("Purchased"))
        Feed_Data.Add("OnFarm", Rdr("OnFarm"))
        Feed_Data.Add("Available", Rdr("Available"))
        Feed_Data.Add("Density", Rdr("Density"))
        Feed_Data.Add("FeedDataSource", Rdr("FeedDataSource"))
        Feed_Data.Add("Lab", Rdr("Lab"))
        Feed_Data.Add("LabSampleID", Rdr("LabSampleID"))
        ' LabSubmissionDate is the only column whose NULL is replaced. It becomes the fixed date
        ' literal in the code, so this entry always holds a Date, while every other NULL column
        ' stays DBNull.Value.
        If IsDBNull(Rdr("LabSubmissionDate")) Then
            Feed_Data.Add("LabSubmissionDate", #1/1/1900#)
        Else
            Feed_Data.Add("LabSubmissionDate", Rdr("LabSubmissionDate"))
        End If
        Rdr.Close()

        'Default Options & Amounts TABLE------------------------------------------------------------
        StrCmd = "SELECT * FROM Default_Opt_and_Amounts WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        ' The defaults table uses the same key and positional parameters, and its row must exist
        ' just like the others.
        CMD = New OleDb.OleDbCommand(StrCmd, CN)
        CMD.Parameters.AddWithValue("FeedName", If(FeedName, ""))
        CMD.Parameters.AddWithValue("Source", If(Source, ""))
        CMD.Parameters.AddWithValue("SourceID", If(SourceID, ""))
        CMD.Parameters.AddWithValue("Mill_ID", If(Mill_ID, ""))
        Rdr = CMD.ExecuteReader
        Rdr.Read()

        ' These add eighteen keys: six groups, each with a default amount, an optimisation minimum
        ' and an optimisation maximum, all stored under their column names.
        Feed_Data.Add("MinCompAmt", Rdr("MinCompAmt"))
        Feed_Data.Add("MaxCompAmt", Rdr("MaxCompAmt"))
        Feed_Data.Add("LDC_DefaultAmt", Rdr("LDC_DefaultAmt"))
        Feed_Data.Add("LBC_DefaultAmt", Rdr("LBC_DefaultAmt"))
        Feed_Data.Add("DC_DefaultAmt", Rdr("DC_DefaultAmt"))
        Feed_Data.Add("RH_DefaultAmt", Rdr("RH_DefaultAmt"))
        Feed_Data.Add("GF_DefaultAmt", Rdr("GF_DefaultAmt"))
        Feed_Data.Add("DP_DefaultAmt", Rdr("DP_DefaultAmt"))
        Feed_Data.Add("LDC_Opt_Min", Rdr("LDC_Opt_Min"))
        Feed_Data.Add("LDC_Opt_Max", Rdr("LDC_Opt_Max"))
        Feed_Data.Add("LBC_Opt_Min", Rdr("LBC_Opt_Min"))
        Feed_Data.Add("LBC_Opt_Max", Rdr("LBC_Opt_Max"))
        Feed_Data.Add("DC_Opt_Min", Rdr("DC_Opt_Min"))
        Feed_Data.Add("DC_Opt_Max", Rdr("DC_Opt_Max"))
        Feed_Data.Add("RH_Opt_Min", Rdr("RH_Opt_Min"))
        Feed_Data.Add("RH_Opt_Max", Rdr("RH_Opt_Max"))
        Feed_Data.Add("GF_Opt_Min", Rdr("GF_Opt_Min"))
        Feed_Data.Add("GF_Opt_Max", Rdr("GF_Opt_Max"))
        Feed_Data.Add("DP_Opt_Min", Rdr("DP_Opt_Min"))
        Feed_Data.Add("DP_Opt_Max", Rdr("DP_Opt_Max"))

        Rdr.Close()

        ' Feed_Data("Password") holds the PWD argument, so the result depends only on that
        ' argument. When PWD is Nothing, empty or only spaces, Trim yields "" and no Locked key is
        ' added at all. For example, PWD = "  " skips every branch, while PWD = "abc" adds Locked
        ' = True unless Feed_Password_Present accepts it.
        If IsDBNull(Feed_Data("Password")) Then
            Feed_Data.Add("Locked", False)
        ElseIf Trim(Feed_Data("Password")) <> "" Then
            ' Locked is the inverse of Feed_Password_Present: a password that check accepts leaves
            ' the feed unlocked, and any other non-blank password locks it.
            If Feed_Password_Present(Feed_Data("Password")) Then
                Feed_Data.Add("Locked", False)
            Else
                Feed_Data.Add("Locked", True)
            End If
        End If

        StrCmd = "SELECT * FROM FeedData2 WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        ' FeedData2 is read with the same pattern: a fresh command, the positional key, the first
        ' row, a copy by column name, then a close before the next table.
        CMD = New OleDb.OleDbCommand(StrCmd, CN)
        CMD.Parameters.AddWithValue("FeedName", If(FeedName, ""))
        CMD.Parameters.AddWithValue("Source", If(Source, ""))
        CMD.Parameters.AddWithValue("SourceID", If(SourceID, ""))
        CMD.Parameters.AddWithValue("Mill_ID", If(Mill_ID, ""))
        Rdr = CMD.ExecuteReader
        Rdr.Read()
        ' Nothing in this block is converted or defaulted, so numeric columns that are NULL in the
        ' database are stored as DBNull.Value and reach clsFeed that way.
        Feed_Data.Add("DM", Rdr("DM"))
        Feed_Data.Add("Conc", Rdr("Conc"))
        Feed_Data.Add("Forage", Rdr("Forage"))
        Feed_Data.Add("CP", Rdr("CP"))
        Feed_Data.Add("SP", Rdr("SP"))
        Feed_Data.Add("NPN", Rdr("NPN"))
        Feed_Data.Add("ADIP", Rdr("ADIP"))
        Feed_Data.Add("NDIP", Rdr("NDIP"))
        Feed_Data.Add("NFC", Rdr("NFC"))
        Feed_Data.Add("Acetic", Rdr("Acetic"))
        Feed_Data.Add("Propionic", Rdr("Propionic"))
        Feed_Data.Add("Butyric", Rdr("Butyric"))
        Feed_Data.Add("Lactic", Rdr("Lactic"))
        Feed_Data.Add("OtherOas", Rdr("OtherOas"))
        Feed_Data.Add("Sugar", Rdr("Sugar"))
        Feed_Data.Add("Starch", Rdr("Starch"))
        Feed_Data.Add("SolFiber", Rdr("SolFiber"))
        Feed_Data.Add("ADF", Rdr("ADF"))
        Feed_Data.Add("NDF", Rdr("NDF"))
        Feed_Data.Add("peNDF", Rdr("peNDF"))
        Feed_Data.Add("Lignin", Rdr("Lignin"))
        Feed_Data.Add("Ash", Rdr("Ash"))
        Feed_Data.Add("L1_RUP_1X", Rdr("L1_RUP_1X"))
        Feed_Data.Add("EE", Rdr("EE"))
        Feed_Data.Add("TFA_EE", Rdr("TFA_EE"))
        Feed_Data.Add("TFA_DM", Rdr("TFA_DM"))
        Feed_Data.Add("Glycerol", Rdr("Glycerol"))
        Feed_Data.Add("Pigment", Rdr("Pigment"))
        Feed_Data.Add("C12_0", Rdr("C12_0"))
        Feed_Data.Add("C14_0", Rdr("C14_0"))
        Feed_Data.Add("C16_0", Rdr("C16_0"))
        Feed_Data.Add("C16_1", Rdr("C16_1"))
        Feed_Data.Add("C18_0", Rdr("C18_0"))
        Feed_Data.Add("C18_1_Trans", Rdr("C18_1_Trans"))
        Feed_Data.Add("C18_1_Cis", Rdr("C18_1_Cis"))
        Feed_Data.Add("C18_2", Rdr("C18_2"))
        Feed_Data.Add("C18_3", Rdr("C18_3"))
        Feed_Data.Add("C18_4", Rdr("C18_4"))
        Feed_Data.Add("DHA", Rdr("DHA"))
        Feed_Data.Add("EPA", Rdr("EPA"))
        Feed_Data.Add("DPA", Rdr("DPA"))
        Feed_Data.Add("OtherLipid", Rdr("OtherLipid"))
        Feed_Data.Add("CHO_A1_kd", Rdr("CHO_A1_kd"))
        Feed_Data.Add("CHO_A2_kd", Rdr("CHO_A2_kd"))
        Feed_Data.Add("CHO_A3_kd", Rdr("CHO_A3_kd"))
        Feed_Data.Add("CHO_A4_kd", Rdr("CHO_A4_kd"))
        Feed_Data.Add("CHO_B1_kd", Rdr("CHO_B1_kd"))
        Feed_Data.Add("CHO_B2_kd", Rdr("CHO_B2_kd"))
        Feed_Data.Add("CHO_B3_kd", Rdr("CHO_B3_kd"))
        Feed_Data.Add("CHO_C_kd", Rdr("CHO_C_kd"))
        Feed_Data.Add("Prot_A_kd", Rdr("Prot_A_kd"))
        Feed_Data.Add("Prot_B1_kd", Rdr("Prot_B1_kd"))
        Feed_Data.Add("Prot_B2_kd", Rdr("Prot_B2_kd"))
        Feed_Data.Add("Prot_B3_kd", Rdr("Prot_B3_kd"))
        Feed_Data.Add("Prot_C_kd", Rdr("Prot_C_kd"))
        Feed_Data.Add("LipolysisRate", Rdr("LipolysisRate"))
        Feed_Data.Add("AdjFactor", Rdr("AdjFactor"))
        Feed_Data.Add("CHO_A1_ID", Rdr("CHO_A1_ID"))
        Feed_Data.Add("CHO_A2_ID", Rdr("CHO_A2_ID"))
        Feed_Data.Add("CHO_A3_ID", Rdr("CHO_A3_ID"))
        Feed_Data.Add("CHO_A4_ID", Rdr("CHO_A4_ID"))
        Feed_Data.Add("CHO_B1_ID", Rdr("CHO_B1_ID"))
        Feed_Data.Add("CHO_B2_ID", Rdr("CHO_B2_ID"))
        Feed_Data.Add("CHO_B3_ID", Rdr("CHO_B3_ID"))
        Feed_Data.Add("CHO_C_ID", Rdr("CHO_C_ID"))
        Feed_Data.Add("Prot_A_ID", Rdr("Prot_A_ID"))
        Feed_Data.Add("Prot_B1_ID", Rdr("Prot_B1_ID"))
        Feed_Data.Add("Prot_B2_ID", Rdr("Prot_B2_ID"))
        Feed_Data.Add("Prot_B3_ID", Rdr("Prot_B3_ID"))
        Feed_Data.Add("Prot_C_ID", Rdr("Prot_C_ID"))
        Feed_Data.Add("Fat_ID", Rdr("Fat_ID"))
        Feed_Data.Add("Ash_ID", Rdr("Ash_ID"))
        Feed_Data.Add("C12_0_ID", Rdr("C12_0_ID"))
        Feed_Data.Add("C14_0_ID", Rdr("C14_0_ID"))
        Feed_Data.Add("C16_0_ID", Rdr("C16_0_ID"))
        Feed_Data.Add("C16_1_ID", Rdr("C16_1_ID"))
        Feed_Data.Add("C18_0_ID", Rdr("C18_0_ID"))
        Feed_Data.Add("C18_1_Trans_ID", Rdr("C18_1_Trans_ID"))
        Feed_Data.Add("C18_1_Cis_ID", Rdr("C18_1_Cis_ID"))
        Feed_Data.Add("C18_2_ID", Rdr("C18_2_ID"))
        Feed_Data.Add("C18_3_ID", Rdr("C18_3_ID"))
        Feed_Data.Add("C18_4_ID", Rdr("C18_4_ID"))
        Feed_Data.Add("DHA_ID", Rdr("DHA_ID"))
        Feed_Data.Add("EPA_ID", Rdr("EPA_ID"))
        Feed_Data.Add("DPA_ID", Rdr("DPA_ID"))
        Feed_Data.Add("OtherLipid_ID", Rdr("OtherLipid_ID"))
        Feed_Data.Add("NEl_3X", Rdr("NEl_3X"))
        Rdr.Close()

        StrCmd = "SELECT * FROM FeedData3 WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        ' The FeedData3 query is built exactly as before. Any change to the key columns or their
        ' order has to be made in all six queries, or this table would be searched with a
        ' different key from the others.
        CMD = New OleDb.OleDbCommand(StrCmd, CN)
        CMD.Parameters.AddWithValue("FeedName", If(FeedName, ""))
        CMD.Parameters.AddWithValue("Source", If(Source, ""))
        CMD.Parameters.AddWithValue("SourceID", If(SourceID, ""))
        CMD.Parameters.AddWithValue("Mill_ID", If(Mill_ID, ""))
        Rdr = CMD.ExecuteReader
        Rdr.Read()
        Feed_Data.Add("Ca", Rdr("Ca"))
        Feed_Data.Add("P", Rdr("P"))
        Feed_Data.Add("Mg", Rdr("Mg"))
        Feed_Data.Add("K", Rdr("K"))
        Feed_Data.Add("S", Rdr("S"))
        Feed_Data.Add("Na", Rdr("Na"))
        Feed_Data.Add("Cl", Rdr("Cl"))
        Feed_Data.Add("Fe", Rdr("Fe"))
        Feed_Data.Add("Zn", Rdr("Zn"))
        Feed_Data.Add("Cu", Rdr("Cu"))
        Feed_Data.Add("Mn", Rdr("Mn"))
        Feed_Data.Add("Se", Rdr("Se"))
        Feed_Data.Add("Co", Rdr("Co"))
        Feed_Data.Add("I", Rdr("I"))
        Feed_Data.Add("VitA", Rdr("VitA"))
        Feed_Data.Add("VitD", Rdr("VitD"))
        Feed_Data.Add("VitE", Rdr("VitE"))
        Feed_Data.Add("Met", Rdr("Met"))
        Feed_Data.Add("Lys", Rdr("Lys"))
        Feed_Data.Add("Arg", Rdr("Arg"))
        Feed_Data.Add("Thr", Rdr("Thr"))
        Feed_Data.Add("Leu", Rdr("Leu"))
        Feed_Data.Add("Ile", Rdr("Ile"))
        Feed_Data.Add("Val", Rdr("Val"))
        Feed_Data.Add("His", Rdr("His"))
        Feed_Data.Add("Phe", Rdr("Phe"))
        Feed_Data.Add("Trp", Rdr("Trp"))
        ' Leucine, Isoleucine and Valine are separate columns from Leu, Ile and Val, so each pair
        ' adds two distinct keys without colliding in Add.
        Feed_Data.Add("Leucine", Rdr("Leucine"))
        Feed_Data.Add("Isoleucine", Rdr("Isoleucine"))
        Feed_Data.Add("Valine", Rdr("Valine"))
        Feed_Data.Add("Ca_BioAvail", Rdr("Ca_BioAvail"))
        Feed_Data.Add("P_BioAvail", Rdr("P_BioAvail"))
        Feed_Data.Add("Mg_BioAvail", Rdr("Mg_BioAvail"))
        Feed_Data.Add("K_BioAvail", Rdr("K_BioAvail"))
        Feed_Data.Add("S_BioAvail", Rdr("S_BioAvail"))
        Feed_Data.Add("Na_BioAvail", Rdr("Na_BioAvail"))
        Feed_Data.Add("Cl_BioAvail", Rdr("Cl_BioAvail"))
        Feed_Data.Add("Fe_BioAvail", Rdr("Fe_BioAvail"))
        Feed_Data.Add("Zn_BioAvail", Rdr("Zn_BioAvail"))
        Feed_Data.Add("Cu_BioAvail", Rdr("Cu_BioAvail"))
        Feed_Data.Add("Mn_BioAvail", Rdr("Mn_BioAvail"))
        Feed_Data.Add("Se_BioAvail", Rdr("Se_BioAvail"))
        Feed_Data.Add("Co_BioAvail", Rdr("Co_BioAvail"))
        Feed_Data.Add("I_BioAvail", Rdr("I_BioAvail"))
        Feed_Data.Add("VitA_BioAvail", Rdr("VitA_BioAvail"))
        Feed_Data.Add("VitD_BioAvail", Rdr("VitD_BioAvail"))
        Feed_Data.Add("VitE_BioAvail", Rdr("VitE_BioAvail"))
        Feed_Data.Add("Monensin", Rdr("Monensin"))
        Feed_Data.Add("Lasalocid", Rdr("Lasalocid"))
        Feed_Data.Add("Decoquinate", Rdr("Decoquinate"))
        Feed_Data.Add("Yeast", Rdr("Yeast"))
        Feed_Data.Add("Beta_Agonist", Rdr("Beta_Agonist"))
        Feed_Data.Add("Virginiamycin", Rdr("Virginiamycin"))
        Feed_Data.Add("Aureomycin", Rdr("Aureomycin"))
        Feed_Data.Add("Chlortetracycline", Rdr("Chlortetracycline"))
        Feed_Data.Add("Oxytetracycline", Rdr("Oxytetracycline"))
        Feed_Data.Add("Salinomycin", Rdr("Salinomycin"))
        Feed_Data.Add("Zinc_Bacitracin", Rdr("Zinc_Bacitracin"))
        Feed_Data.Add("Niacin", Rdr("Niacin"))
        Feed_Data.Add("Biotin", Rdr("Biotin"))
        Feed_Data.Add("Choline", Rdr("Choline"))
        Feed_Data.Add("Chromium", Rdr("Chromium"))
        Feed_Data.Add("Org_Chromium", Rdr("Org_Chromium"))
        Feed_Data.Add("Org_Zinc", Rdr("Org_Zinc"))
        Feed_Data.Add("Org_Copper", Rdr("Org_Copper"))
        Feed_Data.Add("Org_Manganese", Rdr("Org_Manganese"))
        Feed_Data.Add("Org_Selenium", Rdr("Org_Selenium"))
        Feed_Data.Add("Org_Cobalt", Rdr("Org_Cobalt"))
        Feed_Data.Add("Enzymes", Rdr("Enzymes"))
        Feed_Data.Add("Toxin_Binders", Rdr("Toxin_Binders"))
        Feed_Data.Add("Flavor", Rdr("Flavor"))
        Feed_Data.Add("Inputted_DCAD1", Rdr("Inputted_DCAD1"))
        Feed_Data.Add("Inputted_DCAD2", Rdr("Inputted_DCAD2"))
        Rdr.Close()

        ' FeedData4 is the last query. Its reader is not closed inside the Try block; the Finally
        ' block closes it, and that block runs whether these reads succeed or throw.
        StrCmd = "SELECT * FROM FeedData4 WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        CMD = New OleDb.OleDbCommand(StrCmd, CN)
        CMD.Parameters.AddWithValue("FeedName", If(FeedName, ""))
        CMD.Parameters.AddWithValue("Source", If(Source, ""))
        CMD.Parameters.AddWithValue("SourceID", If(SourceID, ""))
        CMD.Parameters.AddWithValue("Mill_ID", If(Mill_ID, ""))
        Rdr = CMD.ExecuteReader
        Rdr.Read()
        Feed_Data.Add("RUP", Rdr("RUP"))
        Feed_Data.Add("Urea", Rdr("Urea"))
        Feed_Data.Add("Vegetable_Fat", Rdr("Vegetable_Fat"))
        Feed_Data.Add("Animal_Protein", Rdr("Animal_Protein"))
        Feed_Data.Add("Inputted_NEg", Rdr("Inputted_NEg"))
        Feed_Data.Add("Inputted_NEm", Rdr("Inputted_NEm"))
        Feed_Data.Add("Inputted_TDN", Rdr("Inputted_TDN"))
        Feed_Data.Add("Salt", Rdr("Salt"))
        Feed_Data.Add("Organic_Fe", Rdr("Organic_Fe"))
        Feed_Data.Add("Carotene", Rdr("Carotene"))
        Feed_Data.Add("Beta_Carotene", Rdr("Beta_Carotene"))
        Feed_Data.Add("Thiamine", Rdr("Thiamine"))
        Feed_Data.Add("Amprolium", Rdr("Amprolium"))
        Feed_Data.Add("Bambermycin", Rdr("Bambermycin"))
        Feed_Data.Add("Fenbendazole", Rdr("Fenbendazole"))
        Feed_Data.Add("MGA", Rdr("MGA"))
        Feed_Data.Add("Neomycin_Base", Rdr("Neomycin_Base"))

        Feed_Data.Add("Rabon", Rdr("Rabon"))
        Feed_Data.Add("Rumatel", Rdr("Rumatel"))
        Feed_Data.Add("Tylosin", Rdr("Tylosin"))
        Feed_Data.Add("Tilmicosin", Rdr("Tilmicosin"))
        Feed_Data.Add("EDDI", Rdr("EDDI"))
        Feed_Data.Add("Altosid", Rdr("Altosid"))
        Feed_Data.Add("Clarifly", Rdr("Clarifly"))
        Feed_Data.Add("Zilpaterol", Rdr("Zilpaterol"))
        Feed_Data.Add("Natural_Vit_E", Rdr("Natural_Vit_E"))
        Feed_Data.Add("TSI", Rdr("TSI"))
        Feed_Data.Add("Gosypol", Rdr("Gosypol"))
        Feed_Data.Add("Molybdenum", Rdr("Molybdenum"))

        Feed_Data.Add("Aflatoxin_B1", Rdr("Aflatoxin_B1"))
        Feed_Data.Add("Aflatoxin_B2", Rdr("Aflatoxin_B2"))
        Feed_Data.Add("Aflatoxin_G1", Rdr("Aflatoxin_G1"))
        Feed_Data.Add("Aflatoxin_G2", Rdr("Aflatoxin_G2"))
        Feed_Data.Add("Vomitoxin", Rdr("Vomitoxin"))
        Feed_Data.Add("DON_3_Acetyl", Rdr("DON_3_Acetyl"))
        Feed_Data.Add("DON_15_Acetyl", Rdr("DON_15_Acetyl"))
        Feed_Data.Add("Zearalenone", Rdr("Zearalenone"))
        Feed_Data.Add("Ochratoxin", Rdr("Ochratoxin"))
        Feed_Data.Add("T2", Rdr("T2"))
        Feed_Data.Add("Fumonisin_B1", Rdr("Fumonisin_B1"))
        Feed_Data.Add("Fumonisin_B2", Rdr("Fumonisin_B2"))
        Feed_Data.Add("Fumonisin_B3", Rdr("Fumonisin_B3"))
        Feed_Data.Add("Mold", Rdr("Mold"))
        Feed_Data.Add("Ergot", Rdr("Ergot"))
        Feed_Data.Add("Slaframine", Rdr("Slaframine"))
        Feed_Data.Add("Patulin", Rdr("Patulin"))
        Feed_Data.Add("Citrinin", Rdr("Citrinin"))
        Feed_Data.Add("P_Avail", Rdr("P_Avail"))

        ' The remaining FeedData4 columns follow the same rule as the rest: each must exist in the
        ' table and must not repeat a key already added.
        Feed_Data.Add("uNDF", Rdr("uNDF"))
        Feed_Data.Add("dNDF_x", Rdr("dNDF_x"))
        Feed_Data.Add("dStarch2", Rdr("dStarch2"))
        Feed_Data.Add("dStarch7", Rdr("dStarch7"))
        Feed_Data.Add("dNDF_In_Vitro_Hours", Rdr("dNDF_In_Vitro_Hours"))
        Feed_Data.Add("uNDF_For_CHO_C", Rdr("uNDF_For_CHO_C"))
        Feed_Data.Add("dNDF_12HR", Rdr("dNDF_12HR"))
        Feed_Data.Add("dNDF_30HR", Rdr("dNDF_30HR"))
        Feed_Data.Add("dNDF_72HR", Rdr("dNDF_72HR"))
        Feed_Data.Add("dNDF_120HR", Rdr("dNDF_120HR"))
        Feed_Data.Add("dNDF_240HR", Rdr("dNDF_240HR"))
        Feed_Data.Add("Use_UN_Ross", Rdr("Use_UN_Ross"))
        Feed_Data.Add("RUN_Ross", Rdr("RUN_Ross"))
        Feed_Data.Add("IUN_Ross", Rdr("IUN_Ross"))
        Feed_Data.Add("CP_NPN", Rdr("CP_NPN"))
        Feed_Data.Add("BMD", Rdr("BMD"))
        Feed_Data.Add("Sulfamethazine", Rdr("Sulfamethazine"))
        Feed_Data.Add("Laidlomycin", Rdr("Laidlomycin"))
        Feed_Data.Add("Poloxalene", Rdr("Poloxalene"))
        Feed_Data.Add("Ractopamine", Rdr("Ractopamine"))
        Feed_Data.Add("Menadione", Rdr("Menadione"))
        Feed_Data.Add("Vit_C", Rdr("Vit_C"))
        Feed_Data.Add("Riboflavin", Rdr("Riboflavin"))
        Feed_Data.Add("PantothenicAcid", Rdr("PantothenicAcid"))
        Feed_Data.Add("Pyridoxine", Rdr("Pyridoxine"))
        Feed_Data.Add("FolicAcid", Rdr("FolicAcid"))
        Feed_Data.Add("Vit_B12", Rdr("Vit_B12"))
        Feed_Data.Add("Calibrate_Starch", Rdr("Calibrate_Starch"))
        Feed_Data.Add("Calibrate_Fiber", Rdr("Calibrate_Fiber"))
        Feed_Data.Add("GPN", Rdr("GPN"))
        Feed_Data.Add("FPN", Rdr("FPN"))
        Finally
            ' This runs on both success and failure. On success it is the only Close for the
            ' FeedData4 reader. If an error occurs after an earlier reader was already closed,
            ' calling Close on that reader again has no effect.
            If Rdr IsNot Nothing Then Rdr.Close()
        End Try

        Rdr = Nothing
        Rdr = Nothing
        Rdr = Nothing
        Rdr = Nothing

        ' The key names and value types added above are all the constructor receives from this
        ' function. Renaming a key here changes what clsFeed gets under that name.
        Dim AllFeedData As New clsFeed(Feed_Data)
        ' The four inventory values are already in the Hashtable under InventoryAmount,
        ' InventoryDays, ShrinkPercentage and MinPercentageUsed. They are passed again here, after
        ' construction, through Set_WFO_Values.
        AllFeedData.Set_WFO_Values(InventoryAmount, InventoryDays, ShrinkPercentage, MinPercentageUsed)

        ' Control reaches this line only when all six reads have completed; any failure leaves the
        ' function through the exception instead.
        Return AllFeedData

    End Function

End Module
