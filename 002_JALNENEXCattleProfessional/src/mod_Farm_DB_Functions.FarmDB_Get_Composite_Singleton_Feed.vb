' Builds one clsFeed for a single feed inside a composite by merging the caller's values with
' columns read from four tables, CompositeFeedData1 through CompositeFeedData4. The caller's
' values go into one Hashtable first. The same eight-value key query then runs against each table
' in turn on the connection CN, and the named columns of the first matching row are added to that
' same Hashtable. Between the first and second queries a Locked entry is derived from the
' password. The finished Hashtable goes to the clsFeed constructor. CN must already be open,
' because nothing here opens or closes it.
Imports System.Data.OleDb
Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' The function keeps no state of its own between calls, so repeated calls with the same arguments
''' differ only if the tables or the password check change.
''' </summary>
Module mod_Farm_DB_Functions

    ''' <summary>
    ''' Only the eight key parameters filter the queries: CompositeName, Source, SourceID and
    ''' Mill_ID for the composite, then FeedName, FeedSource, FeedSourceID and FeedMill_ID for the
    ''' feed. Every other parameter is stored unchanged. There is no Catch block, so any database
    ''' error, missing column or duplicate key propagates to the caller once the open reader has
    ''' been closed.
    ''' </summary>
    Public Function FarmDB_Get_Composite_Singleton_Feed(ByVal CompositeName As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String,
                                                         ByVal FeedName As String, ByVal FeedSource As String, ByVal FeedSourceID As String, ByVal FeedMill_ID As String,
                                                         ByVal JALNENEX_Name As String, ByVal JALNENEX_SourceID As String, ByVal JALNENEX_CreateDate As Date,
                                                         ByVal CompFeedPWD As String, ByVal CompFeedWorkingPrice As Single, ByVal CompFeedUnlockable As Boolean,
                                                         ByVal FeedLastUpdateDate As Date, ByVal FeedLastEditedBy As String, ByVal Feed_Price_LastUpdateDate As Date, ByVal FeedNotes As String,
                                                         ByVal TAG_ID As String, ByVal Alt_ID_1 As String, ByVal Alt_ID_2 As String, ByVal Alt_ID_3 As String, ByVal Alt_ID_4 As String, ByVal Product_Type As String,
                                                         ByVal MinCompAmt As Single, ByVal MaxCompAmt As Single, ByVal LDC_DefaultAmt As Single, ByVal LBC_DefaultAmt As Single, ByVal DC_DefaultAmt As Single, ByVal RH_DefaultAmt As Single, ByVal GF_DefaultAmt As Single, ByVal DP_DefaultAmt As Single,
                                                         ByVal LDC_Opt_Min As Single, ByVal LDC_Opt_Max As Single, ByVal LBC_Opt_Min As Single, ByVal LBC_Opt_Max As Single, ByVal DC_Opt_Min As Single, ByVal DC_Opt_Max As Single,
                                                         ByVal RH_Opt_Min As Single, ByVal RH_Opt_Max As Single, ByVal GF_Opt_Min As Single, ByVal GF_Opt_Max As Single, ByVal DP_Opt_Min As Single, ByVal DP_Opt_Max As Single,
                                                         ByVal CN As OleDbConnection) As clsFeed

        ' Every entry added anywhere in this function lands in this one table, keyed by string.
        ' Hashtable.Add throws ArgumentException when a key is already present. A new column
        ' therefore needs a key name not used by the parameter block or by any of the four tables.
        ' Values read from the database can be DBNull.Value rather than Nothing.
        Dim Feed_Properties As New Hashtable

        Feed_Properties.Add("FeedName", FeedName)
        ' The "Source", "SourceID" and "Mill_ID" entries hold the feed's own FeedSource,
        ' FeedSourceID and FeedMill_ID. They do not hold the composite's Source, SourceID and
        ' Mill_ID, which are used only as query keys.
        Feed_Properties.Add("Source", FeedSource)
        Feed_Properties.Add("SourceID", FeedSourceID)
        Feed_Properties.Add("Mill_ID", FeedMill_ID)
        ' The password is stored exactly as passed, untrimmed. The Locked decision after the first
        ' query reads it back from this entry.
        Feed_Properties.Add("Password", CompFeedPWD)
        Feed_Properties.Add("WorkingPrice", CompFeedWorkingPrice)
        Feed_Properties.Add("Unlockable", CompFeedUnlockable)
        Feed_Properties.Add("LastUpdateDate", FeedLastUpdateDate)
        Feed_Properties.Add("Price_LastUpdateDate", Feed_Price_LastUpdateDate)
        Feed_Properties.Add("EditedBy", FeedLastEditedBy)
        Feed_Properties.Add("Notes", FeedNotes)
        Feed_Properties.Add("JALNENEX_Name", JALNENEX_Name)
        Feed_Properties.Add("JALNENEX_SourceID", JALNENEX_SourceID)
        Feed_Properties.Add("JALNENEX_CreateDate", JALNENEX_CreateDate)
        Feed_Properties.Add("TAG_ID", TAG_ID)
        Feed_Properties.Add("Alt_ID_1", Alt_ID_1)
        Feed_Properties.Add("Alt_ID_2", Alt_ID_2)
        Feed_Properties.Add("Alt_ID_3", Alt_ID_3)
        Feed_Properties.Add("Alt_ID_4", Alt_ID_4)
        Feed_Properties.Add("Product_Type", Product_Type)
        ' The amounts and the min/max pairs below are stored as passed. Nothing here compares a
        ' minimum with its maximum or checks sign or range.
        Feed_Properties.Add("MinCompAmt", MinCompAmt)
        Feed_Properties.Add("MaxCompAmt", MaxCompAmt)
        Feed_Properties.Add("LDC_DefaultAmt", LDC_DefaultAmt)
        Feed_Properties.Add("LBC_DefaultAmt", LBC_DefaultAmt)
        Feed_Properties.Add("DC_DefaultAmt", DC_DefaultAmt)
        Feed_Properties.Add("RH_DefaultAmt", RH_DefaultAmt)
        Feed_Properties.Add("GF_DefaultAmt", GF_DefaultAmt)
        Feed_Properties.Add("DP_DefaultAmt", DP_DefaultAmt)
        ' Each Opt_Min/Opt_Max pair uses the same prefix as the matching DefaultAmt entry above:
        ' LDC, LBC, DC, RH, GF and DP.
        Feed_Properties.Add("LDC_Opt_Min", LDC_Opt_Min)
        Feed_Properties.Add("LDC_Opt_Max", LDC_Opt_Max)
        Feed_Properties.Add("LBC_Opt_Min", LBC_Opt_Min)
        Feed_Properties.Add("LBC_Opt_Max", LBC_Opt_Max)
        Feed_Properties.Add("DC_Opt_Min", DC_Opt_Min)
        Feed_Properties.Add("DC_Opt_Max", DC_Opt_Max)
        Feed_Properties.Add("RH_Opt_Min", RH_Opt_Min)
        Feed_Properties.Add("RH_Opt_Max", RH_Opt_Max)
        Feed_Properties.Add("GF_Opt_Min", GF_Opt_Min)
        Feed_Properties.Add("GF_Opt_Max", GF_Opt_Max)
        Feed_Properties.Add("DP_Opt_Min", DP_Opt_Min)
        Feed_Properties.Add("DP_Opt_Max", DP_Opt_Max)

        ' OleDb binds "?" markers by position, not by name, so this array's order must match the
        ' order of the markers in all four WHERE clauses. For example, swapping FeedName and
        ' FeedSource here would compare the FeedName column with the feed's source value, and
        ' normally no row would match.
        Dim CompositeFeedKeys As String() = {CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID}

        '************************CompositeFeedData1***************************************************
        Dim SQLStringFeedData As String = "SELECT * FROM CompositeFeedData1" &
                                          " WHERE CompositeName = ?" &
                                          " AND Source = ?" &
                                          " AND SourceID = ?" &
                                          " AND Mill_ID = ?" &
                                          " AND FeedName = ?" &
                                          " AND FeedSource = ?" &
                                          " AND FeedSourceID = ?" &
                                          " AND FeedMill_ID = ?"

        ' All four commands share CN. Each reader is closed and each command disposed in its own
        ' Finally before the next command is created, so at most one reader is open on the
        ' connection at any time.
        Dim OleDbFeedDataCommand1 As OleDbCommand = New OleDbCommand(SQLStringFeedData, CN)
        For Each KeyValue As String In CompositeFeedKeys
            ' A Nothing key is bound as an empty string. It therefore matches rows whose column
            ' holds "", not rows where that column is NULL, because "= ?" never matches NULL in
            ' SQL. For example, a Mill_ID of Nothing finds only composite rows whose Mill_ID is an
            ' empty string.
            OleDbFeedDataCommand1.Parameters.AddWithValue("?", If(KeyValue, ""))
        Next
        Dim OleDbFeedDataReader1 As OleDbDataReader = OleDbFeedDataCommand1.ExecuteReader()
        Try
        ' Only the first matching row is used. If the key matches several rows, any rows after the
        ' first are ignored. With no matching row, as in each table below, its keys are left out
        ' and the feed takes clsFeed's defaults for them.
        If OleDbFeedDataReader1.Read() Then

        ' This table adds up to 11 entries. Each value is stored as the reader returns it, so a
        ' NULL column becomes DBNull.Value, not zero or "". Item("name") throws
        ' IndexOutOfRangeException if the table has no column of that name.
        Feed_Properties.Add("FeedType", OleDbFeedDataReader1.Item("FeedType"))
        Feed_Properties.Add("VaryDM", OleDbFeedDataReader1.Item("VaryDM"))
        Feed_Properties.Add("BasePrice", OleDbFeedDataReader1.Item("BasePrice"))
        Feed_Properties.Add("Purchased", OleDbFeedDataReader1.Item("Purchased"))
        Feed_Properties.Add("OnFarm", OleDbFeedDataReader1.Item("OnFarm"))
        Feed_Properties.Add("Available", OleDbFeedDataReader1.Item("Available"))
        Feed_Properties.Add("Density", OleDbFeedDataReader1.Item("Density"))
        Feed_Properties.Add("FeedDataSource", OleDbFeedDataReader1.Item("FeedDataSource"))
        Feed_Properties.Add("Lab", OleDbFeedDataReader1.Item("Lab"))
        Feed_Properties.Add("LabSampleID", OleDbFeedDataReader1.Item("LabSampleID"))
        ' LabSubmissionDate is the only column in any of the four tables whose NULL is replaced.
        ' When a row is found, this entry therefore always holds a Date: a row with an empty
        ' submission date yields #1/1/1900#.
        If IsDBNull(OleDbFeedDataReader1.Item("LabSubmissionDate")) Then
            Feed_Properties.Add("LabSubmissionDate", #1/1/1900#)
        Else
            Feed_Properties.Add("LabSubmissionDate", OleDbFeedDataReader1.Item("LabSubmissionDate"))
        End If
        End If
        Finally
            ' Closing the reader here frees CN for the next command. Because this runs in Finally,
            ' it also happens when an Item lookup or an Add throws midway, and the exception then
            ' continues to the caller.
            OleDbFeedDataReader1.Close()
            OleDbFeedDataCommand1.Dispose()
        End Try

        ' The Password entry holds the String parameter. A password that is Nothing or all blanks
        ' trims to "", so it reaches the middle branch and no Locked entry is added at all. For
        ' example, "   " adds nothing. A non-blank password such as "abc" goes to
        ' Feed_Password_Present, and Locked is set to the opposite of that call's result.
        If IsDBNull(Feed_Properties("Password")) Then
            Feed_Properties.Add("Locked", False)
        ElseIf Trim(Feed_Properties("Password")) = "" Then
        Else
            ' Feed_Password_Present receives the untrimmed stored password, so leading or trailing
            ' spaces reach it unchanged.
            If Feed_Password_Present(Feed_Properties("Password")) Then
                Feed_Properties.Add("Locked", False)
            Else
                Feed_Properties.Add("Locked", True)
            End If
        End If

        '**************CompositeFeedData2*************************************************************
        'This has DM, Conc, Forage, CP, SP, NPN, ADIP, NDIP, NFC, Acetic, Propionic, Butyric, Lactic,
        '      OtherOas, Sugar, Starch, SolFiber, ADF, NDF, peNDF, Lignin, Ash, L1_RUP_1X, EE, TFA_EE, TFA_DM,
        '      Glycerol, Pigment, C12_0 -etc., (up through C18_4, DHA, EPA, DPA, OtherLipid)
        Dim SQLStringFeedData2 As String = "SELECT * FROM CompositeFeedData2" &
                                           " WHERE CompositeName = ?" &
                                           " AND Source = ?" &
                                           " AND SourceID = ?" &
                                           " AND Mill_ID = ?" &
                                           " AND FeedName = ?" &
                                           " AND FeedSource = ?" &
                                           " AND FeedSourceID = ?" &
                                           " AND FeedMill_ID = ?"

        ' Each command owns its own Parameters collection, so the eight key values are bound again
        ' here, in the same array order as for the first table.
        Dim OleDbFeedDataCommand2 As OleDbCommand = New OleDbCommand(SQLStringFeedData2, CN)
        For Each KeyValue As String In CompositeFeedKeys
            OleDbFeedDataCommand2.Parameters.AddWithValue("?", If(KeyValue, ""))
        Next
        Dim OleDbFeedDataReader2 As OleDbDataReader = OleDbFeedDataCommand2.ExecuteReader()
        Try
        ' The same first-row rule applies to this table and to the two after it. Each table is
        ' matched on its own, so a feed can have a row in one table and none in another.
        If OleDbFeedDataReader2.Read() Then

        ' No column from this table onward is substituted when NULL. Every entry below can hold
        ' DBNull.Value whenever the database column is empty.
        Feed_Properties.Add("DM", OleDbFeedDataReader2.Item("DM"))
        Feed_Properties.Add("Conc", OleDbFeedDataReader2.Item("Conc"))
        Feed_Properties.Add("Forage", OleDbFeedDataReader2.Item("Forage"))
        Feed_Properties.Add("CP", OleDbFeedDataReader2.Item("CP"))
        Feed_Properties.Add("SP", OleDbFeedDataReader2.Item("SP"))
        Feed_Properties.Add("NPN", OleDbFeedDataReader2.Item("NPN"))
        Feed_Properties.Add("ADIP", OleDbFeedDataReader2.Item("ADIP"))
        Feed_Properties.Add("NDIP", OleDbFeedDataReader2.Item("NDIP"))
        Feed_Properties.Add("NFC", OleDbFeedDataReader2.Item("NFC"))

        Feed_Properties.Add("Acetic", OleDbFeedDataReader2.Item("Acetic"))
        Feed_Properties.Add("Propionic", OleDbFeedDataReader2.Item("Propionic"))
        Feed_Properties.Add("Butyric", OleDbFeedDataReader2.Item("Butyric"))
        Feed_Properties.Add("Lactic", OleDbFeedDataReader2.Item("Lactic"))
        Feed_Properties.Add("OtherOas", OleDbFeedDataReader2.Item("OtherOas"))
        Feed_Properties.Add("Sugar", OleDbFeedDataReader2.Item("Sugar"))
        Feed_Properties.Add("Starch", OleDbFeedDataReader2.Item("Starch"))
        Feed_Properties.Add("SolFiber", OleDbFeedDataReader2.Item("SolFiber"))
        Feed_Properties.Add("ADF", OleDbFeedDataReader2.Item("ADF"))
        Feed_Properties.Add("NDF", OleDbFeedDataReader2.Item("NDF"))
        Feed_Properties.Add("peNDF", OleDbFeedDataReader2.Item("peNDF"))
        Feed_Properties.Add("Lignin", OleDbFeedDataReader2.Item("Lignin"))
        Feed_Properties.Add("Ash", OleDbFeedDataReader2.Item("Ash"))
        Feed_Properties.Add("L1_RUP_1X", OleDbFeedDataReader2.Item("L1_RUP_1X"))
        Feed_Properties.Add("EE", OleDbFeedDataReader2.Item("EE"))
        Feed_Properties.Add("TFA_EE", OleDbFeedDataReader2.Item("TFA_EE"))
        Feed_Properties.Add("TFA_DM", OleDbFeedDataReader2.Item("TFA_DM"))
        Feed_Properties.Add("Glycerol", OleDbFeedDataReader2.Item("Glycerol"))
        Feed_Properties.Add("Pigment", OleDbFeedDataReader2.Item("Pigment"))

        Feed_Properties.Add("C12_0", OleDbFeedDataReader2.Item("C12_0"))
        Feed_Properties.Add("C14_0", OleDbFeedDataReader2.Item("C14_0"))
        Feed_Properties.Add("C16_0", OleDbFeedDataReader2.Item("C16_0"))
        Feed_Properties.Add("C16_1", OleDbFeedDataReader2.Item("C16_1"))
        Feed_Properties.Add("C18_0", OleDbFeedDataReader2.Item("C18_0"))
        Feed_Properties.Add("C18_1_Trans", OleDbFeedDataReader2.Item("C18_1_Trans"))
        Feed_Properties.Add("C18_1_Cis", OleDbFeedDataReader2.Item("C18_1_Cis"))
        Feed_Properties.Add("C18_2", OleDbFeedDataReader2.Item("C18_2"))
        Feed_Properties.Add("C18_3", OleDbFeedDataReader2.Item("C18_3"))
        Feed_Properties.Add("C18_4", OleDbFeedDataReader2.Item("C18_4"))
        Feed_Properties.Add("DHA", OleDbFeedDataReader2.Item("DHA"))
        Feed_Properties.Add("EPA", OleDbFeedDataReader2.Item("EPA"))
        Feed_Properties.Add("DPA", OleDbFeedDataReader2.Item("DPA"))
        Feed_Properties.Add("OtherLipid", OleDbFeedDataReader2.Item("OtherLipid"))

        ' Each CHO_ and Prot_ fraction read here with a _kd suffix has a matching _ID column, with
        ' the same prefix, read further down from the same row.
        Feed_Properties.Add("CHO_A1_kd", OleDbFeedDataReader2.Item("CHO_A1_kd"))
        Feed_Properties.Add("CHO_A2_kd", OleDbFeedDataReader2.Item("CHO_A2_kd"))
        Feed_Properties.Add("CHO_A3_kd", OleDbFeedDataReader2.Item("CHO_A3_kd"))
        Feed_Properties.Add("CHO_A4_kd", OleDbFeedDataReader2.Item("CHO_A4_kd"))
        Feed_Properties.Add("CHO_B1_kd", OleDbFeedDataReader2.Item("CHO_B1_kd"))
        Feed_Properties.Add("CHO_B2_kd", OleDbFeedDataReader2.Item("CHO_B2_kd"))
        Feed_Properties.Add("CHO_B3_kd", OleDbFeedDataReader2.Item("CHO_B3_kd"))
        Feed_Properties.Add("CHO_C_kd", OleDbFeedDataReader2.Item("CHO_C_kd"))

        Feed_Properties.Add("Prot_A_kd", OleDbFeedDataReader2.Item("Prot_A_kd"))
        Feed_Properties.Add("Prot_B1_kd", OleDbFeedDataReader2.Item("Prot_B1_kd"))
        Feed_Properties.Add("Prot_B2_kd", OleDbFeedDataReader2.Item("Prot_B2_kd"))
        Feed_Properties.Add("Prot_B3_kd", OleDbFeedDataReader2.Item("Prot_B3_kd"))
        Feed_Properties.Add("Prot_C_kd", OleDbFeedDataReader2.Item("Prot_C_kd"))
        Feed_Properties.Add("LipolysisRate", OleDbFeedDataReader2.Item("LipolysisRate"))

        ' AdjFactor is copied like the other columns, with no scaling or default applied here.
        Feed_Properties.Add("AdjFactor", OleDbFeedDataReader2.Item("AdjFactor"))  'L1 Nutrient Composition Program Variable

        'L1 Carbohydrate and Protein Fraction Program Variables
        Feed_Properties.Add("CHO_A1_ID", OleDbFeedDataReader2.Item("CHO_A1_ID"))
        Feed_Properties.Add("CHO_A2_ID", OleDbFeedDataReader2.Item("CHO_A2_ID"))
        Feed_Properties.Add("CHO_A3_ID", OleDbFeedDataReader2.Item("CHO_A3_ID"))
        Feed_Properties.Add("CHO_A4_ID", OleDbFeedDataReader2.Item("CHO_A4_ID"))
        Feed_Properties.Add("CHO_B1_ID", OleDbFeedDataReader2.Item("CHO_B1_ID"))
        Feed_Properties.Add("CHO_B2_ID", OleDbFeedDataReader2.Item("CHO_B2_ID"))
        Feed_Properties.Add("CHO_B3_ID", OleDbFeedDataReader2.Item("CHO_B3_ID"))
        Feed_Properties.Add("CHO_C_ID", OleDbFeedDataReader2.Item("CHO_C_ID"))
        Feed_Properties.Add("Prot_A_ID", OleDbFeedDataReader2.Item("Prot_A_ID"))
        Feed_Properties.Add("Prot_B1_ID", OleDbFeedDataReader2.Item("Prot_B1_ID"))
        Feed_Properties.Add("Prot_B2_ID", OleDbFeedDataReader2.Item("Prot_B2_ID"))
        Feed_Properties.Add("Prot_B3_ID", OleDbFeedDataReader2.Item("Prot_B3_ID"))
        Feed_Properties.Add("Prot_C_ID", OleDbFeedDataReader2.Item("Prot_C_ID"))
        Feed_Properties.Add("Fat_ID", OleDbFeedDataReader2.Item("Fat_ID"))
        Feed_Properties.Add("Ash_ID", OleDbFeedDataReader2.Item("Ash_ID"))
        ' The fourteen fatty-acid _ID entries mirror, one for one, the C12_0 through OtherLipid
        ' columns read above from this same row.
        Feed_Properties.Add("C12_0_ID", OleDbFeedDataReader2.Item("C12_0_ID"))
        Feed_Properties.Add("C14_0_ID", OleDbFeedDataReader2.Item("C14_0_ID"))
        Feed_Properties.Add("C16_0_ID", OleDbFeedDataReader2.Item("C16_0_ID"))
        Feed_Properties.Add("C16_1_ID", OleDbFeedDataReader2.Item("C16_1_ID"))
        Feed_Properties.Add("C18_0_ID", OleDbFeedDataReader2.Item("C18_0_ID"))
        Feed_Properties.Add("C18_1_Trans_ID", OleDbFeedDataReader2.Item("C18_1_Trans_ID"))
        Feed_Properties.Add("C18_1_Cis_ID", OleDbFeedDataReader2.Item("C18_1_Cis_ID"))
        Feed_Properties.Add("C18_2_ID", OleDbFeedDataReader2.Item("C18_2_ID"))
        Feed_Properties.Add("C18_3_ID", OleDbFeedDataReader2.Item("C18_3_ID"))
        Feed_Properties.Add("C18_4_ID", OleDbFeedDataReader2.Item("C18_4_ID"))
        Feed_Properties.Add("DHA_ID", OleDbFeedDataReader2.Item("DHA_ID"))
        Feed_Properties.Add("EPA_ID", OleDbFeedDataReader2.Item("EPA_ID"))
        Feed_Properties.Add("DPA_ID", OleDbFeedDataReader2.Item("DPA_ID"))
        Feed_Properties.Add("OtherLipid_ID", OleDbFeedDataReader2.Item("OtherLipid_ID"))

        ' Variables for "L1 Nutrient Composition.prg"
        Feed_Properties.Add("NEl_3X", OleDbFeedDataReader2.Item("NEl_3X"))
        End If
        Finally
            ' Closed in Finally for the same reason as the first reader, before the third command
            ' is created.
            OleDbFeedDataReader2.Close()
            OleDbFeedDataCommand2.Dispose()
        End Try

        '*************CompositeFeedData3*****************************************************

        Dim SQLStringFeedData3 As String = "SELECT * FROM CompositeFeedData3" &
            " WHERE CompositeName = ?" &
            " AND Source = ?" &
            " AND SourceID = ?" &
            " AND Mill_ID = ?" &
            " AND FeedName = ?" &
            " AND FeedSource = ?" &
            " AND FeedSourceID = ?" &
            " AND FeedMill_ID = ?"

        ' The third table uses the same key array and the same positional binding as the first
        ' two.
        Dim OleDbFeedDataCommand3 As OleDbCommand = New OleDbCommand(SQLStringFeedData3, CN)
        For Each KeyValue As String In CompositeFeedKeys
            OleDbFeedDataCommand3.Parameters.AddWithValue("?", If(KeyValue, ""))
        Next
        Dim OleDbFeedDataReader3 As OleDbDataReader = OleDbFeedDataCommand3.ExecuteReader()
        Try
        If OleDbFeedDataReader3.Read() Then

        'This has: Minerals, Vitamins, InputtedDCAD's

        Feed_Properties.Add("Ca", OleDbFeedDataReader3.Item("Ca"))
        Feed_Properties.Add("P", OleDbFeedDataReader3.Item("P"))
        Feed_Properties.Add("Mg", OleDbFeedDataReader3.Item("Mg"))
        Feed_Properties.Add("K", OleDbFeedDataReader3.Item("K"))
        Feed_Properties.Add("S", OleDbFeedDataReader3.Item("S"))
        Feed_Properties.Add("Na", OleDbFeedDataReader3.Item("Na"))
        Feed_Properties.Add("Cl", OleDbFeedDataReader3.Item("Cl"))
        Feed_Properties.Add("Fe", OleDbFeedDataReader3.Item("Fe"))
        Feed_Properties.Add("Zn", OleDbFeedDataReader3.Item("Zn"))
        Feed_Properties.Add("Cu", OleDbFeedDataReader3.Item("Cu"))
        Feed_Properties.Add("Mn", OleDbFeedDataReader3.Item("Mn"))
        Feed_Properties.Add("Se", OleDbFeedDataReader3.Item("Se"))
        Feed_Properties.Add("Co", OleDbFeedDataReader3.Item("Co"))
        Feed_Properties.Add("I", OleDbFeedDataReader3.Item("I"))
        Feed_Properties.Add("VitA", OleDbFeedDataReader3.Item("VitA"))
        Feed_Properties.Add("VitD", OleDbFeedDataReader3.Item("VitD"))
        Feed_Properties.Add("VitE", OleDbFeedDataReader3.Item("VitE"))

        ' Amino-acid columns are stored under their short column names, exactly as read from the
        ' row.
        Feed_Properties.Add("Met", OleDbFeedDataReader3.Item("Met"))
        Feed_Properties.Add("Lys", OleDbFeedDataReader3.Item("Lys"))
        Feed_Properties.Add("Arg", OleDbFeedDataReader3.Item("Arg"))
        Feed_Properties.Add("Thr", OleDbFeedDataReader3.Item("Thr"))
        Feed_Properties.Add("Leu", OleDbFeedDataReader3.Item("Leu"))
        Feed_Properties.Add("Ile", OleDbFeedDataReader3.Item("Ile"))
        Feed_Properties.Add("Val", OleDbFeedDataReader3.Item("Val"))
        Feed_Properties.Add("His", OleDbFeedDataReader3.Item("His"))
        Feed_Properties.Add("Phe", OleDbFeedDataReader3.Item("Phe"))
        Feed_Properties.Add("Trp", OleDbFeedDataReader3.Item("Trp"))

        ' Leucine, Isoleucine and Valine are separate columns with their own keys, distinct from
        ' Leu, Ile and Val above. Both sets are copied, and neither overwrites the other.
        Feed_Properties.Add("Leucine", OleDbFeedDataReader3.Item("Leucine"))
        Feed_Properties.Add("Isoleucine", OleDbFeedDataReader3.Item("Isoleucine"))
        Feed_Properties.Add("Valine", OleDbFeedDataReader3.Item("Valine"))

        ' There is one BioAvail entry for each of the 17 mineral and vitamin columns read at the
        ' top of this block, in the same order.
        Feed_Properties.Add("Ca_BioAvail", OleDbFeedDataReader3.Item("Ca_BioAvail"))
        Feed_Properties.Add("P_BioAvail", OleDbFeedDataReader3.Item("P_BioAvail"))
        Feed_Properties.Add("Mg_BioAvail", OleDbFeedDataReader3.Item("Mg_BioAvail"))
        Feed_Properties.Add("K_BioAvail", OleDbFeedDataReader3.Item("K_BioAvail"))
        Feed_Properties.Add("S_BioAvail", OleDbFeedDataReader3.Item("S_BioAvail"))
        Feed_Properties.Add("Na_BioAvail", OleDbFeedDataReader3.Item("Na_BioAvail"))
        Feed_Properties.Add("Cl_BioAvail", OleDbFeedDataReader3.Item("Cl_BioAvail"))
        Feed_Properties.Add("Fe_BioAvail", OleDbFeedDataReader3.Item("Fe_BioAvail"))
        Feed_Properties.Add("Zn_BioAvail", OleDbFeedDataReader3.Item("Zn_BioAvail"))
        Feed_Properties.Add("Cu_BioAvail", OleDbFeedDataReader3.Item("Cu_BioAvail"))
        Feed_Properties.Add("Mn_BioAvail", OleDbFeedDataReader3.Item("Mn_BioAvail"))
        Feed_Properties.Add("Se_BioAvail", OleDbFeedDataReader3.Item("Se_BioAvail"))
        Feed_Properties.Add("Co_BioAvail", OleDbFeedDataReader3.Item("Co_BioAvail"))
        Feed_Properties.Add("I_BioAvail", OleDbFeedDataReader3.Item("I_BioAvail"))
        Feed_Properties.Add("VitA_BioAvail", OleDbFeedDataReader3.Item("VitA_BioAvail"))
        Feed_Properties.Add("VitD_BioAvail", OleDbFeedDataReader3.Item("VitD_BioAvail"))
        Feed_Properties.Add("VitE_BioAvail", OleDbFeedDataReader3.Item("VitE_BioAvail"))

        Feed_Properties.Add("Monensin", OleDbFeedDataReader3.Item("Monensin"))
        Feed_Properties.Add("Lasalocid", OleDbFeedDataReader3.Item("Lasalocid"))
        Feed_Properties.Add("Decoquinate", OleDbFeedDataReader3.Item("Decoquinate"))
        Feed_Properties.Add("Yeast", OleDbFeedDataReader3.Item("Yeast"))
        Feed_Properties.Add("Beta_Agonist", OleDbFeedDataReader3.Item("Beta_Agonist"))
        Feed_Properties.Add("Virginiamycin", OleDbFeedDataReader3.Item("Virginiamycin"))
        Feed_Properties.Add("Aureomycin", OleDbFeedDataReader3.Item("Aureomycin"))
        Feed_Properties.Add("Chlortetracycline", OleDbFeedDataReader3.Item("Chlortetracycline"))
        Feed_Properties.Add("Oxytetracycline", OleDbFeedDataReader3.Item("Oxytetracycline"))
        Feed_Properties.Add("Salinomycin", OleDbFeedDataReader3.Item("Salinomycin"))
        Feed_Properties.Add("Zinc_Bacitracin", OleDbFeedDataReader3.Item("Zinc_Bacitracin"))
        Feed_Properties.Add("Niacin", OleDbFeedDataReader3.Item("Niacin"))
        Feed_Properties.Add("Biotin", OleDbFeedDataReader3.Item("Biotin"))
        Feed_Properties.Add("Choline", OleDbFeedDataReader3.Item("Choline"))
        Feed_Properties.Add("Chromium", OleDbFeedDataReader3.Item("Chromium"))

        Feed_Properties.Add("Org_Chromium", OleDbFeedDataReader3.Item("Org_Chromium"))
        Feed_Properties.Add("Org_Zinc", OleDbFeedDataReader3.Item("Org_Zinc"))
        Feed_Properties.Add("Org_Copper", OleDbFeedDataReader3.Item("Org_Copper"))
        Feed_Properties.Add("Org_Manganese", OleDbFeedDataReader3.Item("Org_Manganese"))
        Feed_Properties.Add("Org_Selenium", OleDbFeedDataReader3.Item("Org_Selenium"))
        Feed_Properties.Add("Org_Cobalt", OleDbFeedDataReader3.Item("Org_Cobalt"))
        Feed_Properties.Add("Enzymes", OleDbFeedDataReader3.Item("Enzymes"))
        Feed_Properties.Add("Toxin_Binders", OleDbFeedDataReader3.Item("Toxin_Binders"))
        Feed_Properties.Add("Flavor", OleDbFeedDataReader3.Item("Flavor"))

        ' The two Inputted_DCAD columns are kept as two separate entries. Nothing here combines
        ' them or chooses between them.
        Feed_Properties.Add("Inputted_DCAD1", OleDbFeedDataReader3.Item("Inputted_DCAD1"))
        Feed_Properties.Add("Inputted_DCAD2", OleDbFeedDataReader3.Item("Inputted_DCAD2"))

        End If
        Finally
            ' Closed before the fourth command opens, keeping CN free of any open reader.
            OleDbFeedDataReader3.Close()
            OleDbFeedDataCommand3.Dispose()
        End Try

        '*************CompositeFeedData4*****************************************************

        Dim SQLStringFeedData4 As String = "SELECT * FROM CompositeFeedData4" &
            " WHERE CompositeName = ?" &
            " AND Source = ?" &
            " AND SourceID = ?" &
            " AND Mill_ID = ?" &
            " AND FeedName = ?" &
            " AND FeedSource = ?" &
            " AND FeedSourceID = ?" &
            " AND FeedMill_ID = ?"

        ' The fourth table uses the same key array, binding order and first-row rule as the other
        ' three.
        Dim OleDbFeedDataCommand4 As OleDbCommand = New OleDbCommand(SQLStringFeedData4, CN)
        For Each KeyValue As String In CompositeFeedKeys
            OleDbFeedDataCommand4.Parameters.AddWithValue("?", If(KeyValue, ""))
        Next
        Dim OleDbFeedDataReader4 As OleDbDataReader = OleDbFeedDataCommand4.ExecuteReader()
        Try
        If OleDbFeedDataReader4.Read() Then

        ' Every key added from this table must differ from all keys already added. For example,
        ' Organic_Fe and Natural_Vit_E sit beside Fe and VitE without clashing only because their
        ' names differ.
        Feed_Properties.Add("RUP", OleDbFeedDataReader4.Item("RUP"))
        Feed_Properties.Add("Urea", OleDbFeedDataReader4.Item("Urea"))
        Feed_Properties.Add("Vegetable_Fat", OleDbFeedDataReader4.Item("Vegetable_Fat"))
        Feed_Properties.Add("Animal_Protein", OleDbFeedDataReader4.Item("Animal_Protein"))
        Feed_Properties.Add("Inputted_NEg", OleDbFeedDataReader4.Item("Inputted_NEg"))

        Feed_Properties.Add("Inputted_NEm", OleDbFeedDataReader4.Item("Inputted_NEm"))

        Feed_Properties.Add("Inputted_TDN", OleDbFeedDataReader4.Item("Inputted_TDN"))

        Feed_Properties.Add("Salt", OleDbFeedDataReader4.Item("Salt"))

        Feed_Properties.Add("Organic_Fe", OleDbFeedDataReader4.Item("Organic_Fe"))
        Feed_Properties.Add("Carotene", OleDbFeedDataReader4.Item("Carotene"))
        Feed_Properties.Add("Beta_Carotene", OleDbFeedDataReader4.Item("Beta_Carotene"))

        Feed_Properties.Add("Thiamine", OleDbFeedDataReader4.Item("Thiamine"))

        Feed_Properties.Add("Amprolium", OleDbFeedDataReader4.Item("Amprolium"))
        Feed_Properties.Add("Bambermycin", OleDbFeedDataReader4.Item("Bambermycin"))
        Feed_Properties.Add("Fenbendazole", OleDbFeedDataReader4.Item("Fenbendazole"))
        Feed_Properties.Add("MGA", OleDbFeedDataReader4.Item("MGA"))
        Feed_Properties.Add("Neomycin_Base", OleDbFeedDataReader4.Item("Neomycin_Base"))
        Feed_Properties.Add("Rabon", OleDbFeedDataReader4.Item("Rabon"))
        Feed_Properties.Add("Rumatel", OleDbFeedDataReader4.Item("Rumatel"))
        Feed_Properties.Add("Tylosin", OleDbFeedDataReader4.Item("Tylosin"))
        Feed_Properties.Add("Tilmicosin", OleDbFeedDataReader4.Item("Tilmicosin"))
        Feed_Properties.Add("EDDI", OleDbFeedDataReader4.Item("EDDI"))
        Feed_Properties.Add("Altosid", OleDbFeedDataReader4.Item("Altosid"))
        Feed_Properties.Add("Clarifly", OleDbFeedDataReader4.Item("Clarifly"))
        Feed_Properties.Add("Zilpaterol", OleDbFeedDataReader4.Item("Zilpaterol"))

        Feed_Properties.Add("Natural_Vit_E", OleDbFeedDataReader4.Item("Natural_Vit_E"))

        Feed_Properties.Add("TSI", OleDbFeedDataReader4.Item("TSI"))
        Feed_Properties.Add("Gosypol", OleDbFeedDataReader4.Item("Gosypol"))
        Feed_Properties.Add("Molybdenum", OleDbFeedDataReader4.Item("Molybdenum"))

        Feed_Properties.Add("Aflatoxin_B1", OleDbFeedDataReader4.Item("Aflatoxin_B1"))
        Feed_Properties.Add("Aflatoxin_B2", OleDbFeedDataReader4.Item("Aflatoxin_B2"))
        Feed_Properties.Add("Aflatoxin_G1", OleDbFeedDataReader4.Item("Aflatoxin_G1"))
        Feed_Properties.Add("Aflatoxin_G2", OleDbFeedDataReader4.Item("Aflatoxin_G2"))
        Feed_Properties.Add("Vomitoxin", OleDbFeedDataReader4.Item("Vomitoxin"))
        Feed_Properties.Add("DON_3_Acetyl", OleDbFeedDataReader4.Item("DON_3_Acetyl"))
        Feed_Properties.Add("DON_15_Acetyl", OleDbFeedDataReader4.Item("DON_15_Acetyl"))

        Feed_Properties.Add("Zearalenone", OleDbFeedDataReader4.Item("Zearalenone"))
        Feed_Properties.Add("Ochratoxin", OleDbFeedDataReader4.Item("Ochratoxin"))
        Feed_Properties.Add("T2", OleDbFeedDataReader4.Item("T2"))

        Feed_Properties.Add("Fumonisin_B1", OleDbFeedDataReader4.Item("Fumonisin_B1"))
        Feed_Properties.Add("Fumonisin_B2", OleDbFeedDataReader4.Item("Fumonisin_B2"))
        Feed_Properties.Add("Fumonisin_B3", OleDbFeedDataReader4.Item("Fumonisin_B3"))

        Feed_Properties.Add("Mold", OleDbFeedDataReader4.Item("Mold"))
        Feed_Properties.Add("Ergot", OleDbFeedDataReader4.Item("Ergot"))
        Feed_Properties.Add("Slaframine", OleDbFeedDataReader4.Item("Slaframine"))
        Feed_Properties.Add("Patulin", OleDbFeedDataReader4.Item("Patulin"))
        Feed_Properties.Add("Citrinin", OleDbFeedDataReader4.Item("Citrinin"))

        ' P_Avail and uNDF are copied as raw values. Nothing here derives them from P, NDF or any
        ' other entry.
        Feed_Properties.Add("P_Avail", OleDbFeedDataReader4.Item("P_Avail"))      'Added 5/17/2020
        Feed_Properties.Add("uNDF", OleDbFeedDataReader4.Item("uNDF"))        'Added 5/15/2023

        ' The dNDF and dStarch entries below, including dNDF_In_Vitro_Hours and the fixed-hour
        ' dNDF columns, are each read straight from their own column.
        Feed_Properties.Add("dNDF_x", OleDbFeedDataReader4.Item("dNDF_x"))
        Feed_Properties.Add("dStarch2", OleDbFeedDataReader4.Item("dStarch2"))
        Feed_Properties.Add("dStarch7", OleDbFeedDataReader4.Item("dStarch7"))
        Feed_Properties.Add("dNDF_In_Vitro_Hours", OleDbFeedDataReader4.Item("dNDF_In_Vitro_Hours"))
        Feed_Properties.Add("uNDF_For_CHO_C", OleDbFeedDataReader4.Item("uNDF_For_CHO_C"))

        ' These are Level 1 "Advanced Nutrition" inputs
        Feed_Properties.Add("dNDF_12HR", OleDbFeedDataReader4.Item("dNDF_12HR"))
        Feed_Properties.Add("dNDF_30HR", OleDbFeedDataReader4.Item("dNDF_30HR"))
        Feed_Properties.Add("dNDF_72HR", OleDbFeedDataReader4.Item("dNDF_72HR"))
        Feed_Properties.Add("dNDF_120HR", OleDbFeedDataReader4.Item("dNDF_120HR"))
        Feed_Properties.Add("dNDF_240HR", OleDbFeedDataReader4.Item("dNDF_240HR"))

        'These are Ross diet Un calcs for Urea input to Ross or flag for GPN override
        Feed_Properties.Add("Use_UN_Ross", OleDbFeedDataReader4.Item("Use_UN_Ross"))    'Added 11/30/2019
        ' RUN_Ross and IUN_Ross are stored beside the Use_UN_Ross entry. Nothing here reads that
        ' entry to decide whether to store or skip them.
        Feed_Properties.Add("RUN_Ross", OleDbFeedDataReader4.Item("RUN_Ross"))    'Added 11/30/2019
        Feed_Properties.Add("IUN_Ross", OleDbFeedDataReader4.Item("IUN_Ross"))    'Added 11/30/2019

        Feed_Properties.Add("CP_NPN", OleDbFeedDataReader4.Item("CP_NPN"))    'Added 7/14/2019

        Feed_Properties.Add("BMD", OleDbFeedDataReader4.Item("BMD"))    'Added 7/29/2019

        Feed_Properties.Add("Sulfamethazine", OleDbFeedDataReader4.Item("Sulfamethazine"))    'Added 9/17/2019
        Feed_Properties.Add("Laidlomycin", OleDbFeedDataReader4.Item("Laidlomycin"))    'Added 9/17/2019
        Feed_Properties.Add("Poloxalene", OleDbFeedDataReader4.Item("Poloxalene"))    'Added 9/17/2019
        Feed_Properties.Add("Ractopamine", OleDbFeedDataReader4.Item("Ractopamine"))    'Added 9/17/2019
        Feed_Properties.Add("Menadione", OleDbFeedDataReader4.Item("Menadione"))    'Added 9/17/2019
        Feed_Properties.Add("Vit_C", OleDbFeedDataReader4.Item("Vit_C"))    'Added 9/17/2019
        Feed_Properties.Add("Riboflavin", OleDbFeedDataReader4.Item("Riboflavin"))    'Added 9/17/2019
        Feed_Properties.Add("PantothenicAcid", OleDbFeedDataReader4.Item("PantothenicAcid"))    'Added 9/17/2019
        Feed_Properties.Add("Pyridoxine", OleDbFeedDataReader4.Item("Pyridoxine"))    'Added 9/17/2019
        Feed_Properties.Add("FolicAcid", OleDbFeedDataReader4.Item("FolicAcid"))    'Added 9/17/2019
        Feed_Properties.Add("Vit_B12", OleDbFeedDataReader4.Item("Vit_B12"))    'Added 9/17/2019

        ' Calibrate_Starch and Calibrate_Fiber are stored as read, with no conversion to Boolean
        ' here.
        Feed_Properties.Add("Calibrate_Starch", OleDbFeedDataReader4.Item("Calibrate_Starch"))
        Feed_Properties.Add("Calibrate_Fiber", OleDbFeedDataReader4.Item("Calibrate_Fiber"))

        ' GPN and FPN are the last columns copied. After this, the Hashtable holds every entry
        ' that will reach clsFeed.
        Feed_Properties.Add("GPN", OleDbFeedDataReader4.Item("GPN"))    'Added 7/29/2019
        Feed_Properties.Add("FPN", OleDbFeedDataReader4.Item("FPN"))    'Added 7/29/2019

        End If
        Finally
            ' This is the last reader on CN in this function. After it closes, the connection is
            ' left open and idle for the caller.
            OleDbFeedDataReader4.Close()
            OleDbFeedDataCommand4.Dispose()
        End Try

        ' These readers were already closed in their Finally blocks. Setting them to Nothing only
        ' drops the local references and has no effect on CN.
        OleDbFeedDataReader1 = Nothing
        OleDbFeedDataReader2 = Nothing  'NEl_3X field here now.
        OleDbFeedDataReader3 = Nothing
        OleDbFeedDataReader4 = Nothing

        ' The set of keys passed depends on the data. When no table has a matching row and the
        ' password is blank, the Hashtable holds exactly the 40 parameter entries. Each matching
        ' table and each non-blank password adds more entries.
        Dim Feed As New clsFeed(Feed_Properties)
        ' A new clsFeed is built on every call. Nothing is cached, so each call re-reads all four
        ' tables.
        Return Feed

    End Function
End Module
