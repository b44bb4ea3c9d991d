' Loads one feed record from a Jet database file, with an optional password, and turns it into a
' feed object. The single function queries the Feeds table by source, source ID, feed name and
' mill ID. It copies the first matching row into a Hashtable keyed by field name and substitutes
' defaults for null or unreadable columns. For non-composite feeds it adds rows from
' Feeds_Chemical, Feeds_Chemical_II and Feeds_DefaultJalnenex under the same four keys and builds
' a clsFeed from the table. For composite feeds it hands the open connection and header values to
' Get_Composite_From_Feedbank and wraps the result in a clsComposite; one connection serves every
' query, and each reader is closed before the next command runs.
Imports JALNENEX.Cattle_Class_Library
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Imports dotCattle_to_Feedsheets
Imports C1.Win.C1Chart


Partial Module mod_DatabaseFunctions


    ''' <summary>
    ''' Returns either a clsFeed or a clsComposite. With no As clause the result is typed Object, so
    ''' callers must test or cast the returned type. FeedLibPathName is the database file path and
    ''' Pwd its optional password. The four key arguments must together pick out the feed, since
    ''' only the first matching row of each table is read.
    ''' </summary>
    Public Function Get_Feed_From_Feedbank(ByVal FeedLibPathName As String, ByVal Pwd As String, ByVal Name As String, _
                                        ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String)

        ' Stays Nothing until the single-feed branch builds it; the composite branch returns a
        ' separate local instead.
        Dim NewFeed As clsFeed = Nothing
        ' Collects every field keyed by name, and clsFeed is built from it, so the key spellings
        ' here are what that constructor receives. Hashtable.Add throws on a duplicate key, so
        ' each key may be added only once across all four queries.
        Dim HTFeed As New Hashtable
        ' FeedDS, FeedPwd and FeedNotes are stored in the table and also kept as locals, because
        ' the composite branch passes them as separate arguments.
        Dim FeedDS As String = ""
        Dim FeedPwd As String = ""
        Dim FeedNotes As String = ""

        Dim conStr As String
        ' The Jet password clause is appended only for a non-empty password; an empty Pwd yields a
        ' string with just the provider prefix and data source.
        If Pwd <> "" Then
            conStr = DB_Provider & "Data Source=" & FeedLibPathName & ";" & "Jet OLEDB:Database Password=" & Pwd
        Else
            conStr = DB_Provider & "Data Source=" & FeedLibPathName
        End If

        Dim con As New OleDbConnection(conStr)
        ' Opened before the Try, so an open failure propagates as the raw OleDb exception rather
        ' than the wrapped ApplicationException, and the Finally below does not run for it.
        con.Open()

        ' OleDb binds parameters by position and ignores their names, so the AddWithValue calls
        ' must follow the order of the placeholders in this SQL: source, source ID, feed name,
        ' mill ID.
        Dim selectSQL As String = "SELECT * FROM Feeds WHERE Source = @source AND SourceID = @sourceID AND FeedName = @feedName AND Mill_ID = @millID"
        Dim selectCMD As New OleDbCommand(selectSQL, con)
        selectCMD.Parameters.AddWithValue("@source", Source)
        selectCMD.Parameters.AddWithValue("@sourceID", SourceID)
        selectCMD.Parameters.AddWithValue("@feedName", Name)
        selectCMD.Parameters.AddWithValue("@millID", Mill_ID)

        ' Declared outside the Try so the Finally can close whichever reader is current; each
        ' later query reassigns it.
        Dim myreader As OleDbDataReader = Nothing
        ' The outer Try/Finally closes the reader and connection on every exit, including both
        ' Returns and any exception. Closing an already closed reader or connection is harmless,
        ' so the explicit Close calls inside do not conflict with it.
        Try
        Try
            myreader = selectCMD.ExecuteReader()

        Catch er As Exception
            ' Wraps the provider error in the localized message from RM so callers catch one
            ' exception type; the original text follows the colon.
            Throw New ApplicationException(RM.GetString("Retrieve Feed Error") & ":  " & er.Message)

        End Try


        ' Only the first row is read, and any other rows sharing the four keys are ignored. With
        ' no row, none of the Feeds keys are added and FeedType is absent from the table.
        If myreader.HasRows() = True Then
            myreader.Read()

            ' These four columns are copied without a DBNull check; they matched the equality
            ' tests in the WHERE clause, so they hold values.
            HTFeed.Add("FeedName", myreader("FeedName"))
            HTFeed.Add("Source", myreader("Source"))
            HTFeed.Add("SourceID", myreader("SourceID"))
            HTFeed.Add("Mill_ID", myreader("Mill_ID"))
            ' Nullable text columns get an empty string and nullable dates a fixed early date
            ' literal, so clsFeed receives a String or Date for these keys rather than DBNull.
            If Not IsDBNull(myreader("JALNENEX_Name")) Then
                HTFeed.Add("JALNENEX_Name", myreader("JALNENEX_Name"))
            Else
                HTFeed.Add("JALNENEX_Name", "")
            End If
            If Not IsDBNull(myreader("JALNENEX_SourceID")) Then
                HTFeed.Add("JALNENEX_SourceID", myreader("JALNENEX_SourceID"))
            Else
                HTFeed.Add("JALNENEX_SourceID", "")
            End If
            If Not IsDBNull(myreader("JALNENEX_CreateDate")) Then
                HTFeed.Add("JALNENEX_CreateDate", myreader("JALNENEX_CreateDate"))
            Else
                HTFeed.Add("JALNENEX_CreateDate", #1/1/1900#)
            End If
            If Not IsDBNull(myreader("TAG_ID")) Then
                HTFeed.Add("TAG_ID", myreader("TAG_ID"))
            Else
                HTFeed.Add("TAG_ID", "")
            End If
            If Not IsDBNull(myreader("Alt_ID_1")) Then
                HTFeed.Add("Alt_ID_1", myreader("Alt_ID_1"))
            Else
                HTFeed.Add("Alt_ID_1", "")
            End If
            If Not IsDBNull(myreader("Alt_ID_2")) Then
                HTFeed.Add("Alt_ID_2", myreader("Alt_ID_2"))
            Else
                HTFeed.Add("Alt_ID_2", "")
            End If
            If Not IsDBNull(myreader("Alt_ID_3")) Then
                HTFeed.Add("Alt_ID_3", myreader("Alt_ID_3"))
            Else
                HTFeed.Add("Alt_ID_3", "")
            End If
            If Not IsDBNull(myreader("Alt_ID_4")) Then
                HTFeed.Add("Alt_ID_4", myreader("Alt_ID_4"))
            Else
                HTFeed.Add("Alt_ID_4", "")
            End If
            If Not IsDBNull(myreader("Product_Type")) Then
                HTFeed.Add("Product_Type", myreader("Product_Type"))
            Else
                HTFeed.Add("Product_Type", "")
            End If
            ' FeedType and LastUpdateDate are stored as read; a DBNull here goes into the table
            ' unchanged.
            HTFeed.Add("FeedType", myreader("FeedType"))
            HTFeed.Add("LastUpdateDate", myreader("LastUpdateDate"))
            ' This Try/Catch pattern covers columns that cannot be read, such as a column absent
            ' from the table: the indexer throws and the Catch supplies a default. Unlike the
            ' IsDBNull checks, a present column holding DBNull is stored as DBNull.
            Try
                HTFeed.Add("EditedBy", myreader("EditedBy"))
            Catch ex As Exception
                HTFeed.Add("EditedBy", "")
            End Try

            ' BasePrice is read without a guard, and it is read before WorkingPrice so the
            ' fallback below can reuse it.
            HTFeed.Add("BasePrice", myreader("BasePrice"))

            Try
                HTFeed.Add("WorkingPrice", myreader("WorkingPrice"))
            Catch ex As Exception
                ' If WorkingPrice cannot be read, the working price is set equal to the base
                ' price.
                HTFeed.Add("WorkingPrice", myreader("BasePrice"))
            End Try

            Try
                HTFeed.Add("IndependentWorkingPrice", myreader("IndependentWorkingPrice"))
            Catch ex As Exception
                ' Defaults to True when unreadable; Display_Formula and Unlockable follow the same
                ' rule below.
                HTFeed.Add("IndependentWorkingPrice", True)
            End Try

            Try
                HTFeed.Add("Display_Formula", myreader("Display_Formula"))
            Catch ex As Exception
                HTFeed.Add("Display_Formula", True)
            End Try

            HTFeed.Add("Price_LastUpdateDate", myreader("Price_LastUpdateDate"))
            HTFeed.Add("AvailableInMill", myreader("AvailableInMill"))
            ' A null Density becomes the Integer 0 rather than a value of the column's own numeric
            ' type.
            If Not IsDBNull(myreader("Density")) Then
                HTFeed.Add("Density", myreader("Density"))
            Else
                HTFeed.Add("Density", 0)
            End If
            ' FeedDataSource, PWD and Notes go into locals first and are added after Unlockable
            ' under the keys FeedDataSource, Password and Notes.
            If Not IsDBNull(myreader("FeedDataSource")) Then
                FeedDS = myreader("FeedDataSource")
            Else
                FeedDS = ""
            End If
            Try
                HTFeed.Add("Unlockable", myreader("Unlockable"))
            Catch ex As Exception
                HTFeed.Add("Unlockable", True)
            End Try
            ' PWD is the feed's own password column, separate from the Pwd argument used to open
            ' the file.
            If Not IsDBNull(myreader("PWD")) Then
                FeedPwd = myreader("PWD")
            Else
                FeedPwd = ""
            End If
            If Not IsDBNull(myreader("Notes")) Then
                FeedNotes = myreader("Notes")
            Else
                FeedNotes = ""
            End If

            HTFeed.Add("FeedDataSource", FeedDS)
            HTFeed.Add("Password", FeedPwd)
            HTFeed.Add("Notes", FeedNotes)
            ' CBool has no DBNull guard, so Purchased must hold a value; a numeric zero becomes
            ' False and any other number True.
            HTFeed.Add("Purchased", CBool(myreader("Purchased")))
            If Not IsDBNull(myreader("Lab")) Then
                ' The lab fields are converted explicitly, so the table holds a String or Date for
                ' them rather than the provider's value type.
                HTFeed.Add("Lab", CType(myreader("Lab"), String))
            Else
                HTFeed.Add("Lab", "")
            End If
            If Not IsDBNull(myreader("LabSampleID")) Then
                HTFeed.Add("LabSampleID", CType(myreader("LabSampleID"), String))
            Else
                HTFeed.Add("LabSampleID", "")
            End If
            If Not IsDBNull(myreader("LabSubmissionDate")) Then
                HTFeed.Add("LabSubmissionDate", CType(myreader("LabSubmissionDate"), Date))
            Else
                HTFeed.Add("LabSubmissionDate", #1/1/1900#)
            End If
        End If
        ' Closed before the next command runs on the same connection; the Finally closes it again
        ' without effect.
        myreader.Close()

        ' A Hashtable returns Nothing for a missing key, and a Nothing string compares equal to
        ' the empty string. So a feed with no Feeds row, or any FeedType other than exactly
        ' Composite, takes the single-feed branch.
        If CStr(HTFeed("FeedType")) <> "Composite" Then ' get chemical data for single feeds
            'Feeds_Chemical
            selectSQL = "SELECT * FROM Feeds_Chemical WHERE FeedName = @feedName AND Source = @source" & _
                " AND SourceID = @sourceID AND Mill_ID = @millID"

            ' The three remaining queries put feed name before source in their SQL, so their
            ' parameters are added in that order to match.
            selectCMD = New OleDbCommand(selectSQL, con)
            selectCMD.Parameters.AddWithValue("@feedName", Name)
            selectCMD.Parameters.AddWithValue("@source", Source)
            selectCMD.Parameters.AddWithValue("@sourceID", SourceID)
            selectCMD.Parameters.AddWithValue("@millID", Mill_ID)

            Try
                myreader = selectCMD.ExecuteReader

            Catch er As Exception
                Throw New ApplicationException(RM.GetString("Retrieve Feed Error") & ":  " & er.Message)
            End Try

            ' Columns from this table are stored as read, DBNull included, with no defaults. A
            ' missing row leaves every one of these keys out of the table.
            If myreader.HasRows = True Then
                myreader.Read()

                HTFeed.Add("DM", myreader("DM"))
                HTFeed.Add("Conc", myreader("Conc"))
                HTFeed.Add("Forage", myreader("Forage"))
                HTFeed.Add("CP", myreader("CP"))
                HTFeed.Add("SP", myreader("SP"))
                HTFeed.Add("NPN", myreader("NPN"))
                HTFeed.Add("ADIP", myreader("ADIP"))
                HTFeed.Add("NDIP", myreader("NDIP"))
                HTFeed.Add("NFC", myreader("NFC"))
                HTFeed.Add("Acetic", myreader("Acetic"))
                HTFeed.Add("Propionic", myreader("Propionic"))
                HTFeed.Add("Butyric", myreader("Butyric"))
                HTFeed.Add("Lactic", myreader("Lactic"))
                HTFeed.Add("OtherOAs", myreader("OtherOAs"))
                HTFeed.Add("Sugar", myreader("Sugar"))
                HTFeed.Add("Starch", myreader("Starch"))
                HTFeed.Add("SolFiber", myreader("SolFiber"))
                HTFeed.Add("ADF", myreader("ADF"))
                HTFeed.Add("NDF", myreader("NDF"))
                HTFeed.Add("peNDF", myreader("peNDF"))
                HTFeed.Add("Lignin", myreader("Lignin"))
                HTFeed.Add("Ash", myreader("Ash"))
                HTFeed.Add("L1_RUP_1X", myreader("L1_RUP_1X"))
                HTFeed.Add("Met", myreader("Met"))
                HTFeed.Add("Lys", myreader("Lys"))
                HTFeed.Add("Arg", myreader("Arg"))
                HTFeed.Add("Thr", myreader("Thr"))
                HTFeed.Add("Leu", myreader("Leu"))
                HTFeed.Add("Ile", myreader("Ile"))
                HTFeed.Add("Val", myreader("Val"))
                HTFeed.Add("His", myreader("His"))
                HTFeed.Add("Phe", myreader("Phe"))
                HTFeed.Add("Trp", myreader("Trp"))
                HTFeed.Add("Leucine", myreader("Leucine"))
                HTFeed.Add("Isoleucine", myreader("Isoleucine"))
                HTFeed.Add("Valine", myreader("Valine"))
                HTFeed.Add("EE", myreader("EE"))
                HTFeed.Add("TFA_EE", myreader("TFA_EE"))
                HTFeed.Add("TFA_DM", myreader("TFA_DM"))
                HTFeed.Add("Glycerol", myreader("Glycerol"))
                HTFeed.Add("Pigment", myreader("Pigment"))
                HTFeed.Add("C12_0", myreader("C12_0"))
                HTFeed.Add("C14_0", myreader("C14_0"))
                HTFeed.Add("C16_0", myreader("C16_0"))
                HTFeed.Add("C16_1", myreader("C16_1"))
                HTFeed.Add("C18_0", myreader("C18_0"))
                HTFeed.Add("C18_1_Trans", myreader("C18_1_Trans"))
                HTFeed.Add("C18_1_Cis", myreader("C18_1_Cis"))
                HTFeed.Add("C18_2", myreader("C18_2"))
                HTFeed.Add("C18_3", myreader("C18_3"))
                HTFeed.Add("C18_4", myreader("C18_4"))
                HTFeed.Add("DHA", myreader("DHA"))
                HTFeed.Add("EPA", myreader("EPA"))
                HTFeed.Add("DPA", myreader("DPA"))
                HTFeed.Add("OtherLipid", myreader("OtherLipid"))
                HTFeed.Add("Ca", myreader("Ca"))
                HTFeed.Add("P", myreader("P"))
                HTFeed.Add("Mg", myreader("Mg"))
                HTFeed.Add("K", myreader("K"))
                HTFeed.Add("S", myreader("S"))
                HTFeed.Add("Na", myreader("Na"))
                HTFeed.Add("Cl", myreader("Cl"))
                HTFeed.Add("Fe", myreader("Fe"))
                HTFeed.Add("Zn", myreader("Zn"))
                HTFeed.Add("Cu", myreader("Cu"))
                HTFeed.Add("Mn", myreader("Mn"))
                HTFeed.Add("Se", myreader("Se"))
                HTFeed.Add("Co", myreader("Co"))
                HTFeed.Add("I", myreader("I"))
                HTFeed.Add("VitA", myreader("VitA"))
                HTFeed.Add("VitD", myreader("VitD"))
                HTFeed.Add("VitE", myreader("VitE"))
                HTFeed.Add("Monensin", myreader("Monensin"))
                HTFeed.Add("Lasalocid", myreader("Lasalocid"))
                HTFeed.Add("Decoquinate", myreader("Decoquinate"))
                HTFeed.Add("Yeast", myreader("Yeast"))
                HTFeed.Add("Beta_Agonist", myreader("Beta_Agonist"))
                HTFeed.Add("Virginiamycin", myreader("Virginiamycin"))
                HTFeed.Add("Aureomycin", myreader("Aureomycin"))
                HTFeed.Add("Chlortetracycline", myreader("Chlortetracycline"))
                HTFeed.Add("Oxytetracycline", myreader("Oxytetracycline"))
                HTFeed.Add("Salinomycin", myreader("Salinomycin"))
                HTFeed.Add("Zinc_Bacitracin", myreader("Zinc_Bacitracin"))
                HTFeed.Add("Niacin", myreader("Niacin"))
                HTFeed.Add("Biotin", myreader("Biotin"))
                HTFeed.Add("Choline", myreader("Choline"))
                HTFeed.Add("Chromium", myreader("Chromium"))
                ' These six columns are stored under shortened keys, so the column
                ' Organic_Chromium becomes the key Org_Chromium, and likewise for zinc, copper,
                ' manganese, selenium and cobalt.
                HTFeed.Add("Org_Chromium", myreader("Organic_Chromium"))
                HTFeed.Add("Org_Zinc", myreader("Organic_Zinc"))
                HTFeed.Add("Org_Copper", myreader("Organic_Copper"))
                HTFeed.Add("Org_Manganese", myreader("Organic_Manganese"))
                HTFeed.Add("Org_Selenium", myreader("Organic_Selenium"))
                HTFeed.Add("Org_Cobalt", myreader("Organic_Cobalt"))
                HTFeed.Add("Enzymes", myreader("Enzymes"))
                HTFeed.Add("Toxin_Binders", myreader("Toxin_Binders"))
                HTFeed.Add("Flavor", myreader("Flavor"))
                HTFeed.Add("CHO_A1_kd", myreader("CHO_A1_kd"))
                HTFeed.Add("CHO_A2_kd", myreader("CHO_A2_kd"))
                HTFeed.Add("CHO_A3_kd", myreader("CHO_A3_kd"))
                HTFeed.Add("CHO_A4_kd", myreader("CHO_A4_kd"))
                HTFeed.Add("CHO_B1_kd", myreader("CHO_B1_kd"))
                HTFeed.Add("CHO_B2_kd", myreader("CHO_B2_kd"))
                HTFeed.Add("CHO_B3_kd", myreader("CHO_B3_kd"))
                HTFeed.Add("CHO_C_kd", myreader("CHO_C_kd"))
                HTFeed.Add("Prot_A_kd", myreader("Prot_A_kd"))
                HTFeed.Add("Prot_B1_kd", myreader("Prot_B1_kd"))
                HTFeed.Add("Prot_B2_kd", myreader("Prot_B2_kd"))
                HTFeed.Add("Prot_B3_kd", myreader("Prot_B3_kd"))
                HTFeed.Add("Prot_C_kd", myreader("Prot_C_kd"))
                HTFeed.Add("LipolysisRate", myreader("LipolysisRate"))
                HTFeed.Add("AdjFactor", myreader("AdjFactor"))
                HTFeed.Add("CHO_A1_ID", myreader("CHO_A1_ID"))
                HTFeed.Add("CHO_A2_ID", myreader("CHO_A2_ID"))
                HTFeed.Add("CHO_A3_ID", myreader("CHO_A3_ID"))
                HTFeed.Add("CHO_A4_ID", myreader("CHO_A4_ID"))
                HTFeed.Add("CHO_B1_ID", myreader("CHO_B1_ID"))
                HTFeed.Add("CHO_B2_ID", myreader("CHO_B2_ID"))
                HTFeed.Add("CHO_B3_ID", myreader("CHO_B3_ID"))
                HTFeed.Add("CHO_C_ID", myreader("CHO_C_ID"))
                HTFeed.Add("Prot_A_ID", myreader("Prot_A_ID"))
                HTFeed.Add("Prot_B1_ID", myreader("Prot_B1_ID"))
                HTFeed.Add("Prot_B2_ID", myreader("Prot_B2_ID"))
                HTFeed.Add("Prot_B3_ID", myreader("Prot_B3_ID"))
                HTFeed.Add("Prot_C_ID", myreader("Prot_C_ID"))
                HTFeed.Add("Fat_ID", myreader("Fat_ID"))
                HTFeed.Add("C12_0_ID", myreader("C12_0_ID"))
                HTFeed.Add("C14_0_ID", myreader("C14_0_ID"))
                HTFeed.Add("C16_0_ID", myreader("C16_0_ID"))
                HTFeed.Add("C16_1_ID", myreader("C16_1_ID"))
                HTFeed.Add("C18_0_ID", myreader("C18_0_ID"))
                HTFeed.Add("C18_1_Trans_ID", myreader("C18_1_Trans_ID"))
                HTFeed.Add("C18_1_Cis_ID", myreader("C18_1_Cis_ID"))
                HTFeed.Add("C18_2_ID", myreader("C18_2_ID"))
                HTFeed.Add("C18_3_ID", myreader("C18_3_ID"))
                HTFeed.Add("C18_4_ID", myreader("C18_4_ID"))
                HTFeed.Add("DHA_ID", myreader("DHA_ID"))
                HTFeed.Add("EPA_ID", myreader("EPA_ID"))
                HTFeed.Add("DPA_ID", myreader("DPA_ID"))
                HTFeed.Add("OtherLipid_ID", myreader("OtherLipid_ID"))
                HTFeed.Add("Ca_BioAvail", myreader("Ca_BioAvail"))
                HTFeed.Add("P_BioAvail", myreader("P_BioAvail"))
                HTFeed.Add("Mg_BioAvail", myreader("Mg_BioAvail"))
                HTFeed.Add("K_BioAvail", myreader("K_BioAvail"))
                HTFeed.Add("S_BioAvail", myreader("S_BioAvail"))
                HTFeed.Add("Na_BioAvail", myreader("Na_BioAvail"))
                HTFeed.Add("Cl_BioAvail", myreader("Cl_BioAvail"))
                HTFeed.Add("Fe_BioAvail", myreader("Fe_BioAvail"))
                HTFeed.Add("Zn_BioAvail", myreader("Zn_BioAvail"))
                HTFeed.Add("Cu_BioAvail", myreader("Cu_BioAvail"))
                HTFeed.Add("Mn_BioAvail", myreader("Mn_BioAvail"))
                HTFeed.Add("Se_BioAvail", myreader("Se_BioAvail"))
                HTFeed.Add("Co_BioAvail", myreader("Co_BioAvail"))
                HTFeed.Add("I_BioAvail", myreader("I_BioAvail"))
                HTFeed.Add("VitA_BioAvail", myreader("VitA_BioAvail"))
                HTFeed.Add("VitD_BioAvail", myreader("VitD_BioAvail"))
                HTFeed.Add("VitE_BioAvail", myreader("VitE_BioAvail"))
                HTFeed.Add("Inputted_DCAD1", myreader("Inputted_DCAD1"))
                HTFeed.Add("Inputted_DCAD2", myreader("Inputted_DCAD2"))
                HTFeed.Add("NEl_3X", myreader("NEl_3X"))
            End If
            ' Closed before Feeds_Chemical_II is queried on the same connection.
            myreader.Close()

            'Feeds_Chemical_II
            selectSQL = "SELECT * FROM Feeds_Chemical_II WHERE FeedName = @feedName AND Source = @source" & _
                " AND SourceID = @sourceID AND Mill_ID = @millID"

            selectCMD = New OleDbCommand(selectSQL, con)
            selectCMD.Parameters.AddWithValue("@feedName", Name)
            selectCMD.Parameters.AddWithValue("@source", Source)
            selectCMD.Parameters.AddWithValue("@sourceID", SourceID)
            selectCMD.Parameters.AddWithValue("@millID", Mill_ID)

            Try
                myreader = selectCMD.ExecuteReader

            Catch er As Exception
                Throw New ApplicationException(RM.GetString("Retrieve Feed Error") & ":  " & er.Message)
            End Try

            If myreader.HasRows = True Then
                myreader.Read()

                ' None of these keys repeat one added from Feeds or Feeds_Chemical, which
                ' Hashtable.Add requires; as above, values including DBNull are stored as read and
                ' a missing row adds none of them.
                HTFeed.Add("RUP", myreader("RUP"))
                HTFeed.Add("Urea", myreader("Urea"))
                HTFeed.Add("Vegetable_Fat", myreader("Vegetable_Fat"))
                HTFeed.Add("Animal_Protein", myreader("Animal_Protein"))
                HTFeed.Add("Inputted_NEg", myreader("Inputted_NEg"))
                HTFeed.Add("Inputted_NEm", myreader("Inputted_NEm"))
                HTFeed.Add("Inputted_TDN", myreader("Inputted_TDN"))
                HTFeed.Add("Salt", myreader("Salt"))
                HTFeed.Add("Organic_Fe", myreader("Organic_Fe"))
                HTFeed.Add("Carotene", myreader("Carotene"))
                HTFeed.Add("Beta_Carotene", myreader("Beta_Carotene"))
                HTFeed.Add("Thiamine", myreader("Thiamine"))
                HTFeed.Add("Amprolium", myreader("Amprolium"))
                HTFeed.Add("Bambermycin", myreader("Bambermycin"))
                HTFeed.Add("Fenbendazole", myreader("Fenbendazole"))
                HTFeed.Add("MGA", myreader("MGA"))
                HTFeed.Add("Neomycin_Base", myreader("Neomycin_Base"))
                HTFeed.Add("Rabon", myreader("Rabon"))
                HTFeed.Add("Rumatel", myreader("Rumatel"))
                HTFeed.Add("Tylosin", myreader("Tylosin"))
                HTFeed.Add("Tilmicosin", myreader("Tilmicosin"))
                HTFeed.Add("EDDI", myreader("EDDI"))
                HTFeed.Add("Altosid", myreader("Altosid"))
                HTFeed.Add("Clarifly", myreader("Clarifly"))
                HTFeed.Add("Zilpaterol", myreader("Zilpaterol"))
                HTFeed.Add("Natural_Vit_E", myreader("Natural_Vit_E"))
                HTFeed.Add("TSI", myreader("TSI"))
                HTFeed.Add("Gosypol", myreader("Gosypol"))
                HTFeed.Add("Molybdenum", myreader("Molybdenum"))
                HTFeed.Add("Aflatoxin_B1", myreader("Aflatoxin_B1"))
                HTFeed.Add("Aflatoxin_B2", myreader("Aflatoxin_B2"))
                HTFeed.Add("Aflatoxin_G1", myreader("Aflatoxin_G1"))
                HTFeed.Add("Aflatoxin_G2", myreader("Aflatoxin_G2"))
                HTFeed.Add("Vomitoxin", myreader("Vomitoxin"))
                HTFeed.Add("DON_3_Acetyl", myreader("DON_3_Acetyl"))
                HTFeed.Add("DON_15_Acetyl", myreader("DON_15_Acetyl"))
                HTFeed.Add("Zearalenone", myreader("Zearalenone"))
                HTFeed.Add("Ochratoxin", myreader("Ochratoxin"))
                HTFeed.Add("T2", myreader("T2"))
                HTFeed.Add("Fumonisin_B1", myreader("Fumonisin_B1"))
                HTFeed.Add("Fumonisin_B2", myreader("Fumonisin_B2"))
                HTFeed.Add("Fumonisin_B3", myreader("Fumonisin_B3"))
                HTFeed.Add("Mold", myreader("Mold"))
                HTFeed.Add("Ergot", myreader("Ergot"))
                HTFeed.Add("Slaframine", myreader("Slaframine"))
                HTFeed.Add("Patulin", myreader("Patulin"))
                HTFeed.Add("Citrinin", myreader("Citrinin"))
                HTFeed.Add("P_Avail", myreader("P_Avail"))
                HTFeed.Add("uNDF", myreader("uNDF"))
                HTFeed.Add("dNDF_x", myreader("dNDF_x"))
                HTFeed.Add("dStarch2", myreader("dStarch2"))
                HTFeed.Add("dStarch7", myreader("dStarch7"))
                HTFeed.Add("dNDF_In_Vitro_Hours", myreader("dNDF_In_Vitro_Hours"))
                HTFeed.Add("uNDF_For_CHO_C", myreader("uNDF_For_CHO_C"))
                HTFeed.Add("dNDF_12HR", myreader("dNDF_12HR"))
                HTFeed.Add("dNDF_30HR", myreader("dNDF_30HR"))
                HTFeed.Add("dNDF_72HR", myreader("dNDF_72HR"))
                HTFeed.Add("dNDF_120HR", myreader("dNDF_120HR"))
                HTFeed.Add("dNDF_240HR", myreader("dNDF_240HR"))
                HTFeed.Add("Use_UN_Ross", myreader("Use_UN_Ross"))
                HTFeed.Add("RUN_Ross", myreader("RUN_Ross"))
                HTFeed.Add("IUN_Ross", myreader("IUN_Ross"))
                HTFeed.Add("CP_NPN", myreader("CP_NPN"))
                HTFeed.Add("BMD", myreader("BMD"))
                HTFeed.Add("Sulfamethazine", myreader("Sulfamethazine"))
                HTFeed.Add("Laidlomycin", myreader("Laidlomycin"))
                HTFeed.Add("Poloxalene", myreader("Poloxalene"))
                HTFeed.Add("Ractopamine", myreader("Ractopamine"))
                HTFeed.Add("Menadione", myreader("Menadione"))
                HTFeed.Add("Vit_C", myreader("Vit_C"))
                HTFeed.Add("Riboflavin", myreader("Riboflavin"))
                HTFeed.Add("PantothenicAcid", myreader("PantothenicAcid"))
                HTFeed.Add("Pyridoxine", myreader("Pyridoxine"))
                HTFeed.Add("FolicAcid", myreader("FolicAcid"))
                HTFeed.Add("Vit_B12", myreader("Vit_B12"))

                HTFeed.Add("Calibrate_Starch", myreader("Calibrate_Starch"))
                HTFeed.Add("Calibrate_Fiber", myreader("Calibrate_Fiber"))
                HTFeed.Add("GPN", myreader("GPN"))
                HTFeed.Add("FPN", myreader("FPN"))

            End If
            ' Closed before Feeds_DefaultJalnenex is queried on the same connection.
            myreader.Close()


            'Feeds_DefaultJalnenex

            selectSQL = "SELECT * FROM Feeds_DefaultJalnenex WHERE FeedName = @feedName AND Source = @source" & _
                " AND SourceID = @sourceID AND Mill_ID = @millID"

            selectCMD = New OleDbCommand(selectSQL, con)
            selectCMD.Parameters.AddWithValue("@feedName", Name)
            selectCMD.Parameters.AddWithValue("@source", Source)
            selectCMD.Parameters.AddWithValue("@sourceID", SourceID)
            selectCMD.Parameters.AddWithValue("@millID", Mill_ID)

            Try
                myreader = selectCMD.ExecuteReader

            Catch er As Exception
                Throw New ApplicationException(RM.GetString("Retrieve Feed Error") & ":  " & er.Message)
            End Try

            ' A missing Feeds_DefaultJalnenex row leaves out the composition limits, default
            ' amounts and optimisation ranges.
            If myreader.HasRows = True Then
                ' Only the first matching row is used, as with the other tables.
                myreader.Read()
                HTFeed.Add("MinCompAmt", myreader("MinCompAmt"))
                HTFeed.Add("MaxCompAmt", myreader("MaxCompAmt"))
                HTFeed.Add("LDC_DefaultAmt", myreader("LDC_DefaultAmt"))
                HTFeed.Add("LBC_DefaultAmt", myreader("LBC_DefaultAmt"))
                HTFeed.Add("DC_DefaultAmt", myreader("DC_DefaultAmt"))
                HTFeed.Add("RH_DefaultAmt", myreader("RH_DefaultAmt"))
                HTFeed.Add("GF_DefaultAmt", myreader("GF_DefaultAmt"))
                HTFeed.Add("DP_DefaultAmt", myreader("DP_DefaultAmt"))
                HTFeed.Add("LDC_Opt_Min", myreader("LDC_Opt_Min"))
                HTFeed.Add("LDC_Opt_Max", myreader("LDC_Opt_Max"))
                HTFeed.Add("LBC_Opt_Min", myreader("LBC_Opt_Min"))
                HTFeed.Add("LBC_Opt_Max", myreader("LBC_Opt_Max"))
                HTFeed.Add("DC_Opt_Min", myreader("DC_Opt_Min"))
                HTFeed.Add("DC_Opt_Max", myreader("DC_Opt_Max"))
                HTFeed.Add("RH_Opt_Min", myreader("RH_Opt_Min"))
                HTFeed.Add("RH_Opt_Max", myreader("RH_Opt_Max"))
                HTFeed.Add("GF_Opt_Min", myreader("GF_Opt_Min"))
                HTFeed.Add("GF_Opt_Max", myreader("GF_Opt_Max"))
                HTFeed.Add("DP_Opt_Min", myreader("DP_Opt_Min"))
                HTFeed.Add("DP_Opt_Max", myreader("DP_Opt_Max"))
            End If
            ' The last reader of the single-feed branch; after this no reader is open on the
            ' connection.
            myreader.Close()

            ' Closed before clsFeed is built, so neither the constructor nor Compute_CHO_B3_kd can
            ' use this connection.
            con.Close()

            ' clsFeed receives the whole table, including any DBNull values and without the keys
            ' of any table whose row was missing.
            NewFeed = New clsFeed(HTFeed)
            ' Called on the finished object before it is returned, so it works on values already
            ' loaded from all three tables.
            Compute_CHO_B3_kd(NewFeed)

            Return NewFeed

        Else ' get data for composite feeds
            ' The composite branch skips the three chemistry tables and passes the still-open
            ' connection to Get_Composite_From_Feedbank, so con must stay open until that call
            ' returns. Header values are taken from the table as loose arguments, while FeedDS,
            ' FeedPwd and FeedNotes come from the locals. A missing Feeds row never reaches this
            ' branch, because FeedType would then not be Composite.
            Dim TempFeed As New clsComposite(Get_Composite_From_Feedbank(con, Name, Source, SourceID, Mill_ID, HTFeed("TAG_ID"), HTFeed("Alt_ID_1"), HTFeed("Alt_ID_2"), _
                            HTFeed("Alt_ID_3"), HTFeed("Alt_ID_4"), HTFeed("Product_Type"), FeedDS, FeedPwd, FeedNotes, HTFeed("WorkingPrice"), HTFeed("IndependentWorkingPrice"), _
                            HTFeed("Display_Formula"), HTFeed("AvailableInMill"), HTFeed("Density"), HTFeed("Unlockable")))

            ' The two update dates are not among the loader's arguments, so they are copied onto
            ' the composite after construction.
            TempFeed.LastUpdateDate = HTFeed("LastUpdateDate")
            TempFeed.Price_LastUpdateDate = HTFeed("Price_LastUpdateDate")
            ' Closed once the composite loader has returned; the Finally repeats the close.
            con.Close()


            Return TempFeed
        End If
        Finally
            ' Runs on every exit path. myreader is Nothing only if the first ExecuteReader failed;
            ' otherwise it holds the most recent reader, which may already be closed.
            If myreader IsNot Nothing Then myreader.Close()
            con.Close()
        End Try

    End Function
End Module
